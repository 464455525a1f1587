''' <summary>
''' Modal text editor opened by the F4 and "..." buttons. The caller puts the text into sText,
''' RTF or plain, and reads it back after ShowDialog in the same form; Cancel leaves it unchanged.
''' </summary>
Public Class frmTextRTF
    Public sText As String = String.Empty
    Private m_bRtf As Boolean

    Private Sub frmTextRTF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowLabels(Me)
        m_bRtf = sText.StartsWith("{\rtf")
        If m_bRtf Then
            rtf0.Rtf = sText
        Else
            rtf0.Text = sText
        End If
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        If m_bRtf Then
            sText = rtf0.Rtf
        Else
            sText = rtf0.Text
        End If
        Me.Close()
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Me.Close()
    End Sub

End Class
