Option Strict On
Option Explicit On

Namespace My

    'The user settings of the program (Settings.settings), kept in the user's user.config.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        'Saves the settings when the program ends.
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastCompany() As String
            Get
                Return CType(Me("LastCompany"), String)
            End Get
            Set(ByVal value As String)
                Me("LastCompany") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CompanyName() As String
            Get
                Return CType(Me("CompanyName"), String)
            End Get
            Set(ByVal value As String)
                Me("CompanyName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company1() As String
            Get
                Return CType(Me("Company1"), String)
            End Get
            Set(ByVal value As String)
                Me("Company1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company2() As String
            Get
                Return CType(Me("Company2"), String)
            End Get
            Set(ByVal value As String)
                Me("Company2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company3() As String
            Get
                Return CType(Me("Company3"), String)
            End Get
            Set(ByVal value As String)
                Me("Company3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company4() As String
            Get
                Return CType(Me("Company4"), String)
            End Get
            Set(ByVal value As String)
                Me("Company4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company5() As String
            Get
                Return CType(Me("Company5"), String)
            End Get
            Set(ByVal value As String)
                Me("Company5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company6() As String
            Get
                Return CType(Me("Company6"), String)
            End Get
            Set(ByVal value As String)
                Me("Company6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company7() As String
            Get
                Return CType(Me("Company7"), String)
            End Get
            Set(ByVal value As String)
                Me("Company7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company8() As String
            Get
                Return CType(Me("Company8"), String)
            End Get
            Set(ByVal value As String)
                Me("Company8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company9() As String
            Get
                Return CType(Me("Company9"), String)
            End Get
            Set(ByVal value As String)
                Me("Company9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Company10() As String
            Get
                Return CType(Me("Company10"), String)
            End Get
            Set(ByVal value As String)
                Me("Company10") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Path() As String
            Get
                Return CType(Me("Path"), String)
            End Get
            Set(ByVal value As String)
                Me("Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SelectedRec() As Integer
            Get
                Return CType(Me("SelectedRec"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SelectedRec") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SelectedForm() As String
            Get
                Return CType(Me("SelectedForm"), String)
            End Get
            Set(ByVal value As String)
                Me("SelectedForm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HMeeting() As Boolean
            Get
                Return CType(Me("HMeeting"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("HMeeting") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HOpenItem() As Boolean
            Get
                Return CType(Me("HOpenItem"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("HOpenItem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HTask() As Boolean
            Get
                Return CType(Me("HTask"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("HTask") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HResult() As Boolean
            Get
                Return CType(Me("HResult"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("HResult") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HTestProcess() As Boolean
            Get
                Return CType(Me("HTestProcess"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("HTestProcess") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SortbyPriority() As Boolean
            Get
                Return CType(Me("SortbyPriority"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SortbyPriority") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FOpenItem() As String
            Get
                Return CType(Me("FOpenItem"), String)
            End Get
            Set(ByVal value As String)
                Me("FOpenItem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Line1() As String
            Get
                Return CType(Me("Line1"), String)
            End Get
            Set(ByVal value As String)
                Me("Line1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Line2() As String
            Get
                Return CType(Me("Line2"), String)
            End Get
            Set(ByVal value As String)
                Me("Line2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Line3() As String
            Get
                Return CType(Me("Line3"), String)
            End Get
            Set(ByVal value As String)
                Me("Line3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Line4() As String
            Get
                Return CType(Me("Line4"), String)
            End Get
            Set(ByVal value As String)
                Me("Line4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ShouldUpdateSettings() As Boolean
            Get
                Return CType(Me("ShouldUpdateSettings"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShouldUpdateSettings") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.QUARETRO.My.MySettings
            Get
                Return Global.QUARETRO.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
