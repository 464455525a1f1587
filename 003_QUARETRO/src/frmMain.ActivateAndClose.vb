' Adjusts the main window's menu and toolbar state whenever it activates, according to which MDI
' child form is in front. On closing, it deletes the temporary file named in g_sTempFilename. It
' also builds a query that selects every column of a given table, limited to rows whose Nr is zero
' or more.
Imports DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Any exception here is swallowed, so activation never fails because of a missing or
        ' unexpected child form.
        Try
            mnu1_1.Enabled = False
            If Me.MdiChildren.Length <> 0 Then
                If Me.ActiveMdiChild.Name = "frmMeetingS" Then
                    mnu1_1.Enabled = True
                    cmd30.Enabled = False
                ElseIf Me.ActiveMdiChild.Name = "frmMeeting" Then
                    cmd30.Enabled = True
                    ' Copying is enabled only when the meeting grid has more than one row.
                    If frmMeeting.grd.Rows.Count > 1 Then
                        CopyMeeting.Enabled = True
                    Else
                        CopyMeeting.Enabled = False
                    End If
                ElseIf Me.ActiveMdiChild.Name = "frmGantt" Then
                    frmGantt.bLoading = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' An empty name means no temporary file exists, so nothing is deleted.
            If g_sTempFilename <> "" Then
                F = Nothing
                BLLDF = Nothing
                Kill(g_sTempFilename)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function CreateSQL(ByVal m_sTable As String) As String

        Dim sSQL As String = String.Empty, bOK As Boolean


        On Error Resume Next
        ' Doubling closing brackets keeps the name as one bracketed identifier. For example, a]b
        ' becomes [a]]b].
        m_sTable = Replace(m_sTable, "]", "]]")
        sSQL = "SELECT "
        sSQL &= "[" & m_sTable & "].* "
        sSQL &= "FROM [" & m_sTable & "] "
        sSQL &= "WHERE (([" & m_sTable & "].[Nr]>=0))"

        bOK = True
        Return sSQL

    End Function


End Class
