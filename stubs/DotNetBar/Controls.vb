' Stand-in for DevComponents DotNetBar (ButtonX, ExpandablePanel, GroupPanel, TabControl with
' TabItem and TabControlPanel, SuperTooltip): a plain Windows Forms replacement. Each control
' derives from the nearest Windows Forms control and paints itself with the style it is given.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    ''' <summary>A panel painted with an ItemStyle, showing its Text.</summary>
    Public Class PanelEx
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Style.Paint(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Style.PaintText(e.Graphics, ClientRectangle, Text, Font, ForeColor)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    Public Class ButtonX
        Inherits Button

        Private m_align As eButtonTextAlignment = eButtonTextAlignment.Center

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        Public Property TextAlignment As eButtonTextAlignment
            Get
                Return m_align
            End Get
            Set(value As eButtonTextAlignment)
                m_align = value
                TextAlign = If(value = eButtonTextAlignment.Left, ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter)
            End Set
        End Property
    End Class

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A panel with a title bar; a click on the title collapses it to the title's height
    ''' or expands it back, and raises ExpandedChanged.</summary>
    Public Class ExpandablePanel
        Inherits PanelEx

        Private ReadOnly m_title As New PanelEx With {.Name = "panelTitle", .Dock = DockStyle.Top, .Height = 26}
        Private ReadOnly m_button As New Button With {.Name = "btnExpand", .Dock = DockStyle.Right, .Width = 24, .Text = "^", .FlatStyle = FlatStyle.Flat}
        Private m_expanded As Boolean = True
        Private m_height As Integer

        Public Event ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs)

        Public Property ExpandOnTitleClick As Boolean

        Public Sub New()
            m_button.FlatAppearance.BorderSize = 0
            m_button.BackColor = Color.Transparent
            m_title.Controls.Add(m_button)
            Controls.Add(m_title)
            AddHandler m_title.Click, Sub() If ExpandOnTitleClick Then Expanded = Not Expanded
            AddHandler m_button.Click, Sub() Expanded = Not Expanded
        End Sub

        Public Property CanvasColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public ReadOnly Property TitleStyle As ItemStyle
            Get
                Return m_title.Style
            End Get
        End Property

        Public Property TitleText As String
            Get
                Return m_title.Text
            End Get
            Set(value As String)
                m_title.Text = value
            End Set
        End Property

        Public Property ExpandButtonVisible As Boolean
            Get
                Return m_button.Visible
            End Get
            Set(value As Boolean)
                m_button.Visible = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_expanded
            End Get
            Set(value As Boolean)
                If value = m_expanded Then Return
                m_expanded = value
                If value Then
                    Height = m_height
                Else
                    m_height = Height
                    Height = m_title.Height
                End If
                m_button.Text = If(value, "^", "v")
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs)
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The title lies beneath the other children, which the designers place on its row.
            If e.Control IsNot m_title Then m_title.SendToBack()
        End Sub
    End Class

    Public Class SuperTooltip
        Inherits ToolTip

        Public Property LicenseKey As String
    End Class

    ''' <summary>Tab pages: each TabItem names the TabControlPanel it shows.</summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
        Implements ISupportInitialize

        Public ReadOnly Property Tabs As New Collection(Of TabItem)
        Public Property SelectedTabFont As Font
        ''' <summary>
        ''' CanReorderTabs, SelectedTabFont and TabLayoutType are only stored here. The tabs are
        ''' drawn by the Windows Forms TabControl with the control's own font and cannot be dragged
        ''' into a new order. In DotNetBar, CanReorderTabs lets the user drag tabs and
        ''' SelectedTabFont is used for the selected tab's text.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property TabLayoutType As eTabLayoutType

        Public Property SelectedTabIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(value As Integer)
                If value < TabCount Then SelectedIndex = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Puts the pages in the order of Tabs.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim index As Integer = SelectedIndex
            Dim pages As New List(Of TabPage)
            For Each t As TabItem In Tabs
                Dim p As TabPage = TryCast(t.AttachedControl, TabPage)
                If p IsNot Nothing AndAlso TabPages.Contains(p) Then pages.Add(p)
            Next
            For Each p As TabPage In TabPages
                If Not pages.Contains(p) Then pages.Add(p)
            Next
            TabPages.Clear()
            TabPages.AddRange(pages.ToArray())
            If index >= 0 AndAlso index < TabCount Then SelectedIndex = index
        End Sub
    End Class

    Public Class TabControlPanel
        Inherits TabPage

        Public ReadOnly Property Style As New ItemStyle
        Public Property TabItem As TabItem

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Style.Paint(e.Graphics, ClientRectangle)
        End Sub
    End Class

    ''' <summary>A tab; its Text is the caption of the page it is attached to.</summary>
    Public Class TabItem
        Inherits Component

        Private m_text As String = ""
        Private m_control As Control

        Public Property Name As String

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AttachedControl As Control
            Get
                Return m_control
            End Get
            Set(value As Control)
                m_control = value
                If TypeOf value Is TabControlPanel Then DirectCast(value, TabControlPanel).TabItem = Me
                If value IsNot Nothing AndAlso m_text <> "" Then value.Text = m_text
            End Set
        End Property

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(value As String)
                m_text = value
                If m_control IsNot Nothing Then m_control.Text = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class GroupPanel
        Inherits Panel

        Public ReadOnly Property Style As New ElementStyle
        Public Property CanvasColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        ''' <summary>
        ''' Only stored: painting takes the system colours whatever this value is, while DotNetBar
        ''' colours the panel from the scheme of the chosen style.
        ''' </summary>
        Public Property ColorSchemeStyle As eDotNetBarStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Style.Paint(e.Graphics, ClientRectangle, Text, Font, ForeColor)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

End Namespace
