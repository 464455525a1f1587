Option Strict On
Option Explicit On

Namespace My.Resources

    'The images the forms use (blank placeholders), read from Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("QUARETRO.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property agenda() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("agenda", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property attachment() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("attachment", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckSpellingHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckSpellingHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditTableHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditTableHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property email() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("email", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HighlightHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HighlightHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property O3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("O3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openexisting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openexisting", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openlast() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openlast", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OptionsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OptionsHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OrgChartHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrgChartHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property phases() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("phases", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Reports() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reports", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
