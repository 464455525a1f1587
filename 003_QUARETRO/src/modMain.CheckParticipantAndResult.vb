' Adds missing columns to the Participant and Result tables. Each column is first probed with a
' SELECT, and if the probe fails, ALTER TABLE statements are issued in the dialect picked by
' g_nDatabaseType. Both functions run under On Error Resume Next, so database errors are cleared
' and ignored. A failed probe shows up as the DataView variable still being Nothing, which is why
' that variable is reset before each probe. Columns whose probe succeeds are never altered, so
' running these functions again leaves existing columns untouched.
Option Strict Off
Option Explicit On
Imports mivelor.mivelorTypeLibrary
Imports mivelor.mivelorDeclares
Imports mivelor.mivelorBusinessLogic
Imports DevComponents.DotNetBar
Imports System.Windows.Forms

Imports DevComponents.DotNetBar.Design
Imports Microsoft.Office.Interop.MSProject
Imports mivelor.QUARETROTypeLibrary
Partial Module modMain


    ''' <summary>
    ''' Makes sure Participant has the CCAbsent and SentProtocol columns, probing and adding each
    ''' one independently of the other.
    ''' </summary>
    Public Function CheckParticipant() As Boolean

        Dim sSQL As String = String.Empty
        Dim oDV As DataView = Nothing
        Dim bResult As Boolean = False

        ' If ExecuteDataTable throws, the assignment is skipped. If it returns Nothing, reading
        ' DefaultView throws and the assignment is also skipped. Either way oDV keeps its Nothing,
        ' and that is the signal that the column is absent.
        On Error Resume Next
        sSQL = "SELECT [Participant].[CCAbsent] FROM [Participant]"
        oDV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV Is Nothing
        sSQL = String.Empty
        Err.Clear()

        ' On Access the column is added with ADD COLUMN as LONG. Any other database type gets the
        ' dbo-qualified form with INT.
        If bResult Then
            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Participant ADD COLUMN CCAbsent LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                ' A failing ALTER, for example when the column exists but the probe failed for
                ' another reason, is cleared here and does not stop the remaining steps.
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.Participant ADD CCAbsent INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        ' The reset matters: without it the view from the CCAbsent probe would survive a failed
        ' SentProtocol probe, and the missing column would look present.
        oDV = Nothing
        sSQL = "SELECT [Participant].[SentProtocol] FROM [Participant]"
        oDV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV Is Nothing
        sSQL = String.Empty
        Err.Clear()

        If bResult Then

            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Participant ADD COLUMN SentProtocol LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.Participant ADD SentProtocol INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If

        ' Returns True on every path, so callers cannot learn from the result whether any ALTER
        ' succeeded.
        Return True

    End Function


    ''' <summary>
    ''' Makes sure Result has its newer columns. Each probe checks only the first column of a group,
    ''' so only that column's absence triggers adding the whole group.
    ''' </summary>
    Public Function CheckResult() As Boolean

        Dim sSQL As String = String.Empty
        Dim oDV As DataView = Nothing
        Dim oDV1 As DataView = Nothing
        Dim bResult As Boolean = False

        On Error Resume Next
        sSQL = "SELECT [Result].[CrOpenItem] FROM [Result] "
        oDV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV Is Nothing
        sSQL = String.Empty
        Err.Clear()

        If bResult Then
            ' This block uses ElseIf rather than Else. When g_nDatabaseType is neither Access nor
            ' SQL Server, no CrOpenItem column is added, unlike the later blocks.
            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE [Result] ADD COLUMN CrOpenItem VARCHAR(10);"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            ElseIf g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_SQLSERVER Then
                sSQL = "ALTER TABLE dbo.[Result] ADD CrOpenItem VARCHAR(10)"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If
        oDV = Nothing
        sSQL = "SELECT [Result].[EmailSent] FROM [Result] "
        ' oDV1 is still Nothing from its declaration at this point, so a failed EmailSent probe
        ' leaves it Nothing as required.
        oDV1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV1 Is Nothing
        sSQL = String.Empty
        Err.Clear()

        If bResult Then
            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Result ADD COLUMN EmailSent BIT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.[Result] ADD EmailSent BIT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If


        ' Resetting oDV1 before each probe stops the previous probe's view from hiding a missing
        ' column.
        oDV1 = Nothing
        sSQL = "SELECT [Result].[Expenditure] FROM [Result] "
        oDV1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV1 Is Nothing
        sSQL = String.Empty
        Err.Clear()

        ' Expenditure stands in for Cost and OINumber too. If Expenditure exists but Cost does
        ' not, Cost is never added.
        If bResult Then

            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then

                sSQL = "ALTER TABLE Result ADD COLUMN Expenditure DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Result ADD COLUMN Cost DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                ' OINumber is a whole number (LONG on Access, INT otherwise), while Expenditure
                ' and Cost are DOUBLE on Access and FLOAT otherwise.
                sSQL = "ALTER TABLE Result ADD COLUMN OINumber LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE Result ADD Expenditure FLOAT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Result ADD Cost FLOAT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Result] ADD OINumber INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If
        oDV1 = Nothing

        sSQL = "SELECT [Result].[TestItem] FROM [Result] "
        oDV1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV1 Is Nothing
        sSQL = String.Empty
        Err.Clear()


        ' TestItem is a single bit column on both database types.
        If bResult Then
            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Result ADD COLUMN TestItem Bit;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.[Result] ADD TestItem BIT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If
        End If


        oDV1 = Nothing

        sSQL = "SELECT [Result].[Category] FROM [Result] "
        oDV1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV1 Is Nothing
        sSQL = String.Empty
        Err.Clear()

        ' Category gates Phase. Both are added together, as LONG on Access and INT otherwise.
        If bResult Then

            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Result ADD COLUMN Category LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE Result ADD COLUMN Phase LONG;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.[Result] ADD Category INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
                sSQL = "ALTER TABLE dbo.[Result] ADD Phase INT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If
        oDV1 = Nothing

        sSQL = "SELECT [Result].[ExpenActual] FROM [Result] "
        oDV1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        bResult = oDV1 Is Nothing
        sSQL = String.Empty
        Err.Clear()

        ' ExpenActual gates ExpenRevised, CostActual and CostRevised. All four are floating point,
        ' DOUBLE on Access and FLOAT otherwise. If only ExpenActual already exists, none of the
        ' other three are added.
        If bResult Then

            If g_nDatabaseType = eWorkDatabase.DATABASE_TYPE_ACCESS Then
                sSQL = "ALTER TABLE Result ADD COLUMN ExpenActual DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Result ADD COLUMN ExpenRevised DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Result ADD COLUMN CostActual DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE Result ADD COLUMN CostRevised DOUBLE;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            Else
                sSQL = "ALTER TABLE dbo.[Result] ADD ExpenActual FLOAT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Result] ADD ExpenRevised FLOAT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Result] ADD CostActual FLOAT;"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()

                sSQL = "ALTER TABLE dbo.[Result] ADD CostRevised FLOAT"
                BLLDF.ExecuteSQL(1, sSQL)
                Err.Clear()
            End If

        End If


        ' As in CheckParticipant, returns True whatever the probes and ALTER statements did.
        Return True

    End Function

End Module
