Partial Module modMain


    '**************************************************************************************
    'PROCEDURE:         OpenDatabaseLink
    'DESCRIPTION:       Opens the database resource link
    'PARAMETERS:        sWhatProjectLink - the project
    '                   AccessCode to connect to.
    '**************************************************************************************
    Public Function OpenDatabaseLink(ByVal sWhatProjectLink As String) As Boolean
        Dim bSuccess As Boolean
        Dim sMsg As String = String.Empty
        Dim asSplitString() As String = Nothing


        Try
            ' A missing project file skips InitDB, and its message does not include the file path.
            If System.IO.File.Exists(sWhatProjectLink) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object BLLDF1.InitDB(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                bSuccess = BLLDF1.InitDB(1, Factory, g_sServer, sWhatProjectLink, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

                ' The company table check runs only after InitDB has connected, so a failed
                ' connection is never reported as missing tables.
                If Not bSuccess Then
                    'errro message
                    sMsg = ShowMessage(522, sWhatProjectLink, "100100", "Invalid Catalog setup") & " -- 3 --"
                Else
                    'CHECK FOR THE PRESENCE OF THE TABLE...YES IT MAY STILL HAPPEN...

                    If Not CheckCompanyTables(30) Then
                        'changes created the table company but failed in creating all the tables.
                        'If we dont create all the tables we get an error so display the error message
                        'So no color will show on the background color.
                        'error message
                        sMsg = ShowMessage(522, sWhatProjectLink, "100100", "Invalid Catalog setup") & " -- 4 --"
                    End If

                End If
            Else
                'error message 
                sMsg = ShowMessage(522) & " -- 2 --"

            End If


            ' Any non-empty message means a check failed. The suffix "-- 2 --", "-- 3 --" or "-- 4
            ' --" shows whether the file was missing, InitDB failed or the company tables were
            ' absent.
            If sMsg <> "" Then
                'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="093C2F27-9AAD-4D89-A6E2-4FAEDB367634"'
                MsgBox(sMsg, MsgBoxStyle.Exclamation, g_sAppTitle)
                OpenDatabaseLink = False
            Else

                'CREATE A FILE NAME USING THE CO CONNECTION STRING
                asSplitString = sWhatProjectLink.Split("\"c)

                ' True only when the file exists, InitDB succeeds and the company tables are
                ' present.
                OpenDatabaseLink = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, g_sAppTitle)
            OpenDatabaseLink = False
        End Try


    End Function



End Module
