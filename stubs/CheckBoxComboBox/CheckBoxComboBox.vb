' Stand-in for PresentationControls.CheckBoxComboBox and CheckBoxProperties: a plain Windows Forms
' replacement. A ComboBox whose drop-down is a list of check boxes over its Items; its Text is
' the ticked items joined with ", ".
Imports System.Collections.ObjectModel

Namespace PresentationControls

    Public Class CheckBoxProperties
        Public Property AutoSize As Boolean
        Public Property ForeColor As Color = SystemColors.ControlText
    End Class

    Public Class CheckBoxComboBoxItem
        Private ReadOnly m_owner As CheckBoxComboBox
        Private m_checked As Boolean
        Friend ReadOnly ComboBoxItem As Object

        Friend Sub New(owner As CheckBoxComboBox, item As Object)
            m_owner = owner
            ComboBoxItem = item
        End Sub

        Friend ReadOnly Property Text As String
            Get
                Return m_owner.GetItemText(ComboBoxItem)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(value As Boolean)
                m_checked = value
                m_owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>One check box per entry of the combo's Items, by position or by the item's text.</summary>
    Public Class CheckBoxComboBoxItemList
        Inherits Collection(Of CheckBoxComboBoxItem)

        Default Public Overloads ReadOnly Property Item(text As String) As CheckBoxComboBoxItem
            Get
                For Each i As CheckBoxComboBoxItem In Me
                    If i.Text = text Then Return i
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class CheckBoxComboBox
        Inherits ComboBox

        Private ReadOnly m_list As New CheckBoxComboBoxItemList

        Public Property CheckBoxProperties As New CheckBoxProperties
        Public Property DisplayMemberSingleItem As String = ""

        Public Sub New()
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        ''' <summary>The check boxes, brought in line with Items (ticks kept by item).</summary>
        Public ReadOnly Property CheckBoxItems As CheckBoxComboBoxItemList
            Get
                Dim same As Boolean = m_list.Count = Items.Count
                For n As Integer = 0 To Math.Min(m_list.Count, Items.Count) - 1
                    If m_list(n).ComboBoxItem IsNot Items(n) Then same = False
                Next
                If Not same Then
                    Dim old As New List(Of CheckBoxComboBoxItem)(m_list)
                    m_list.Clear()
                    For Each o As Object In Items
                        Dim i As New CheckBoxComboBoxItem(Me, o)
                        Dim prev As CheckBoxComboBoxItem = old.Find(Function(x) Equals(x.ComboBoxItem, o))
                        If prev IsNot Nothing Then
                            i.Checked = prev.Checked
                            old.Remove(prev)
                        End If
                        m_list.Add(i)
                    Next
                End If
                Return m_list
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return String.Join(", ", CheckBoxItems.Where(Function(i) i.Checked).Select(Function(i) i.Text))
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            Dim s As String
            If (e.State And DrawItemState.ComboBoxEdit) <> 0 OrElse e.Index < 0 Then
                s = Text
            Else
                s = If(CheckBoxItems(e.Index).Checked, "[x] ", "[ ] ") & GetItemText(Items(e.Index))
            End If
            TextRenderer.DrawText(e.Graphics, s, Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
        End Sub

        ''' <summary>Instead of the plain list, drops down a list of check boxes.</summary>
        Protected Overrides Sub OnDropDown(e As EventArgs)
            MyBase.OnDropDown(e)
            BeginInvoke(New MethodInvoker(AddressOf ShowCheckList))
        End Sub

        Private Sub ShowCheckList()
            DroppedDown = False
            Dim box As New CheckedListBox With {.CheckOnClick = True, .BorderStyle = BorderStyle.None, .Font = Font, .ForeColor = CheckBoxProperties.ForeColor, .IntegralHeight = False}
            For Each i As CheckBoxComboBoxItem In CheckBoxItems
                box.Items.Add(i.Text, i.Checked)
            Next
            box.Size = New Size(Math.Max(Width, DropDownWidth), box.ItemHeight * Math.Max(1, Math.Min(Items.Count, MaxDropDownItems)) + 4)
            AddHandler box.ItemCheck, Sub(s, a) CheckBoxItems(a.Index).Checked = (a.NewValue = CheckState.Checked)
            Dim host As New ToolStripControlHost(box) With {.Margin = Padding.Empty, .Padding = Padding.Empty, .AutoSize = False, .Size = box.Size}
            Dim drop As New ToolStripDropDown With {.Padding = Padding.Empty}
            drop.Items.Add(host)
            AddHandler drop.Closed, Sub() drop.Dispose()
            drop.Show(Me, New Point(0, Height))
        End Sub
    End Class

End Namespace
