' Stand-in for DevComponents DotNetBar (NavigationPane, NavigationPanePanel, BaseItem, ButtonItem):
' a plain Windows Forms replacement. The pane shows a title, the panel of the checked item and a
' button for each visible item; a click on a button checks its item, shows its panel and raises
' the item's Click.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    Public Class BaseItem
        Inherits Component

        Private m_text As String = ""
        Private m_visible As Boolean = True
        Private m_enabled As Boolean = True
        Friend Owner As NavigationPane

        Public Event Click As EventHandler

        Public Property Name As String

        Public Property Text As String
            Get
                Return m_text
            End Get
            Set(value As String)
                m_text = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(value As Boolean)
                m_enabled = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.RecalcLayout()
        End Sub

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Private m_checked As Boolean
        Private m_image As Image

        Public Property ButtonStyle As eButtonStyle
        Public Property OptionGroup As String = ""
        ''' <summary>
        ''' Only stored, and ButtonItem has no sub-items in this stub, so a click never opens
        ''' anything; in DotNetBar this setting makes a click expand the item's sub-items.
        ''' </summary>
        Public Property AutoExpandOnClick As Boolean

        Public Property Image As Image
            Get
                Return m_image
            End Get
            Set(value As Image)
                m_image = value
                Changed()
            End Set
        End Property

        ''' <summary>Checking an item unchecks the other items of its option group and shows its
        ''' panel in the navigation pane.</summary>
        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(value As Boolean)
                m_checked = value
                If value AndAlso Owner IsNot Nothing Then
                    For Each other As BaseItem In Owner.Items
                        Dim b As ButtonItem = TryCast(other, ButtonItem)
                        If b IsNot Nothing AndAlso b IsNot Me AndAlso OptionGroup <> "" AndAlso b.OptionGroup = OptionGroup Then b.m_checked = False
                    Next
                    Owner.Selected = Me
                End If
                Changed()
            End Set
        End Property
    End Class

    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)

        Private ReadOnly m_owner As NavigationPane

        Friend Sub New(owner As NavigationPane)
            m_owner = owner
        End Sub

        Public Sub AddRange(items As BaseItem())
            For Each item As BaseItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            item.Owner = m_owner
            If TypeOf item Is ButtonItem AndAlso DirectCast(item, ButtonItem).Checked Then m_owner.Selected = item
            m_owner.RecalcLayout()
        End Sub
    End Class

    Public Class NavigationPanePanel
        Inherits PanelEx

        Private m_item As BaseItem

        Public Property ParentItem As BaseItem
            Get
                Return m_item
            End Get
            Set(value As BaseItem)
                m_item = value
                If TypeOf Parent Is NavigationPane Then DirectCast(Parent, NavigationPane).RecalcLayout()
            End Set
        End Property
    End Class

    Public Class NavigationPane
        Inherits Panel

        Private ReadOnly m_title As New PanelEx With {.Name = "panelTitle", .Dock = DockStyle.Top, .Height = 24}
        Private ReadOnly m_bar As New Panel With {.Name = "navButtons", .Dock = DockStyle.Bottom, .Height = 0}
        Private ReadOnly m_buttons As New Dictionary(Of BaseItem, Button)
        Friend Selected As BaseItem

        Public ReadOnly Property Items As SubItemsCollection
        Public Property ItemPaddingTop As Integer
        Public Property ItemPaddingBottom As Integer
        Public Property NavigationBarHeight As Integer
        Public Property ConfigureItemVisible As Boolean = True

        Public Sub New()
            Items = New SubItemsCollection(Me)
            Controls.Add(m_title)
            Controls.Add(m_bar)
        End Sub

        Public ReadOnly Property TitlePanel As PanelEx
            Get
                Return m_title
            End Get
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is NavigationPanePanel Then
                ' Docked last, so that it fills what the title and the buttons leave.
                e.Control.BringToFront()
                RecalcLayout()
            End If
        End Sub

        ''' <summary>Lays out a button for each visible item and shows the checked item's panel.</summary>
        Public Sub RecalcLayout()
            ' A hidden item cannot stay the shown one: the first visible button item takes its place.
            If Selected IsNot Nothing AndAlso Not Selected.Visible Then
                Dim first As ButtonItem = Items.OfType(Of ButtonItem)().FirstOrDefault(Function(b) b.Visible)
                If first IsNot Nothing Then first.Checked = True : Return
            End If
            Dim y As Integer = 0
            Dim h As Integer = 32 + ItemPaddingTop + ItemPaddingBottom
            For Each item As BaseItem In Items
                Dim b As Button = Nothing
                If Not m_buttons.TryGetValue(item, b) Then
                    b = New Button With {.Name = "btn" & item.Name, .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft,
                                         .TextImageRelation = TextImageRelation.ImageBeforeText, .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
                    Dim clicked As BaseItem = item
                    AddHandler b.Click, Sub() OnItemClick(clicked)
                    m_buttons.Add(item, b)
                    m_bar.Controls.Add(b)
                End If
                Dim bi As ButtonItem = TryCast(item, ButtonItem)
                b.Name = "btn" & item.Name
                b.Text = item.Text
                b.Enabled = item.Enabled
                b.Visible = item.Visible
                b.Image = If(bi IsNot Nothing AndAlso bi.ButtonStyle = eButtonStyle.ImageAndText, bi.Image, Nothing)
                b.BackColor = If(bi IsNot Nothing AndAlso bi.Checked, SystemColors.ControlDark, SystemColors.Control)
                If item.Visible Then
                    b.SetBounds(0, y, m_bar.ClientSize.Width, h)
                    y += h
                End If
            Next
            m_bar.Height = If(NavigationBarHeight > 0, Math.Min(y, NavigationBarHeight), y)
            If Selected IsNot Nothing Then m_title.Text = Selected.Text
            For Each c As Control In Controls
                If TypeOf c Is NavigationPanePanel Then c.Visible = Selected IsNot Nothing AndAlso DirectCast(c, NavigationPanePanel).ParentItem Is Selected
            Next
        End Sub

        Private Sub OnItemClick(item As BaseItem)
            If TypeOf item Is ButtonItem Then DirectCast(item, ButtonItem).Checked = True
            item.RaiseClick()
        End Sub
    End Class

End Namespace
