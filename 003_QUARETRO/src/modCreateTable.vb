' Builds in-memory schema descriptions for thirty tables and creates whichever of them a database
' lacks, handing the actual existence checks and creation to BLLDF. LoadTableDefinition fills the
' module-level TableType variables with a table name, column names, numeric type codes, text
' lengths and a single-column key index; these variables are the only state the methods share.
' CheckMainTables and CheckCompanyTables first reload those definitions, then walk table numbers
' from 1 upward, get each stored name from GetTableNames, ask BLLDF.TableExists, and call
' CreateTable for any table reported missing. CreateTable picks a definition by number and
' GetTableNames picks a name by the same number from 1 to 30, so the two lists must stay aligned.
' Every method here runs under On Error Resume Next, so errors show up only as missing columns,
' empty names or a False result, never as exceptions.
Imports inntactDeclares.innGlobal

Module modCreateTable
    ''' <summary>
    ''' These three definitions are numbered 1 to 3 in CreateTable and GetTableNames. Like every
    ''' TableType here, they stay empty until LoadTableDefinition runs, and only the two check
    ''' functions call it, so calling the public CreateTable before either check has run hands BLLDF
    ''' a definition with no name or fields.
    ''' </summary>
    Dim MainMeeting As TableType
    Dim MainOI As TableType
    Dim MainResult As TableType


    ''' <summary>
    ''' The remaining definitions are numbered 4 to 30 in CreateTable and GetTableNames, in an order
    ''' that differs from these declarations: for example CTF is number 9, Employee is number 4 and
    ''' ProjectLink is number 30.
    ''' </summary>
    Dim MeetingType As TableType
    Dim Category As TableType
    Dim Phase As TableType
    Dim Employee As TableType
    Dim OpenItem As TableType
    Dim CTF As TableType
    Dim Activities As TableType
    Dim Documents As TableType
    Dim Meeting As TableType
    Dim Result As TableType
    Dim Participant As TableType
    Dim Invitation As TableType
    Dim MStructure As TableType
    Dim Task As TableType
    Dim ResultOI As TableType
    Dim MDetails As TableType
    Dim MainTask As TableType
    Dim Protocol As TableType
    Dim TestProcess As TableType
    Dim MainTestProcess As TableType
    Dim MVersion As TableType
    Dim StatusDefinition As TableType
    Dim MainCostControl As TableType
    Dim MainCostControl2 As TableType
    Dim CostControl As TableType
    Dim PerformanceTypeS As TableType
    Dim ProjectLink As TableType


#Region " Load Table Definition "

    ''' <summary>
    ''' Each block follows the same pattern: size the arrays, set the stored table name, then per
    ''' column a name, a numeric type code and, for type code 130 only, a Len, and finally one index
    ''' named PrimaryKey over one column. ReDim without Preserve discards whatever a definition held
    ''' before, so repeated calls from both check functions rebuild identical definitions rather
    ''' than appending to old ones.
    ''' </summary>
    Private Sub LoadTableDefinition()
        ' With errors resumed, a wrong subscript or similar mistake skips just that one statement
        ' and the rest of the method still runs, so a slip here surfaces only as a column or name
        ' missing from the table BLLDF later builds.
        On Error Resume Next

        '####################################
        ' CTF
        ReDim CTF.Fields(1)
        ' ReDim takes the upper bound, not the count: Fields(1) gives two columns, 0 and 1, and
        ' Indexes(0) gives exactly one index. Every definition below follows this rule.
        ReDim CTF.Indexes(0)
        ' The single index holds a single key column; no definition in this module has a compound
        ' key or a second index.
        ReDim CTF.Indexes(0).Fields(0)
        CTF.Name = "CTF"
        ' CTF is the only table whose key column is a text Code rather than an auto-increment
        ' integer Nr, so it has no AutoInc column at all.
        CTF.Fields(0).Name = "Code" : CTF.Fields(0).Type = 130 : CTF.Fields(0).Len = 6
        CTF.Fields(1).Name = "Text" : CTF.Fields(1).Type = 130 : CTF.Fields(1).Len = 250
        ' CTF sets the PrimaryKey flag as well as naming the index PrimaryKey; about a third of
        ' the definitions do this, while the rest set only the index name.
        CTF.Indexes(0).Name = "PrimaryKey" : CTF.Indexes(0).Fields(0).Name = "Code" : CTF.Indexes(0).PrimaryKey = True
        ' SetDefault is False for every definition in this module.
        CTF.SetDefault = False


        '####################################
        'Employees 
        ReDim Employee.Fields(12) : ReDim Employee.Indexes(0) : ReDim Employee.Indexes(0).Fields(0)
        ' The variable is Employee but the stored name is Employees; GetTableNames case 4 returns
        ' the same plural string, and the two must match character for character because the
        ' existence check uses the name while creation uses this definition.
        Employee.Name = "Employees"
        ' Nr is the key of the index below and the only AutoInc column in this table, as in every
        ' table except CTF.
        Employee.Fields(0).Name = "Nr" : Employee.Fields(0).Type = 3 : Employee.Fields(0).AutoInc = True
        Employee.Fields(1).Name = "Initials" : Employee.Fields(1).Type = 130 : Employee.Fields(1).Len = 10
        Employee.Fields(2).Name = "LastName" : Employee.Fields(2).Type = 130 : Employee.Fields(2).Len = 50
        Employee.Fields(3).Name = "FirstName" : Employee.Fields(3).Type = 130 : Employee.Fields(3).Len = 50
        Employee.Fields(4).Name = "Title" : Employee.Fields(4).Type = 130 : Employee.Fields(4).Len = 100
        Employee.Fields(5).Name = "Address1" : Employee.Fields(5).Type = 130 : Employee.Fields(5).Len = 100
        Employee.Fields(6).Name = "Address2" : Employee.Fields(6).Type = 130 : Employee.Fields(6).Len = 100
        Employee.Fields(7).Name = "ZipCode" : Employee.Fields(7).Type = 130 : Employee.Fields(7).Len = 30
        Employee.Fields(8).Name = "Place" : Employee.Fields(8).Type = 130 : Employee.Fields(8).Len = 50
        Employee.Fields(9).Name = "Phone" : Employee.Fields(9).Type = 130 : Employee.Fields(9).Len = 30
        Employee.Fields(10).Name = "Cell" : Employee.Fields(10).Type = 130 : Employee.Fields(10).Len = 30
        Employee.Fields(11).Name = "Email" : Employee.Fields(11).Type = 130 : Employee.Fields(11).Len = 50

        ' Comments fills the last slot allowed by Fields(12), so the table has 13 columns, 0
        ' through 12. Adding a column means raising that bound first: writing Fields(13) without
        ' it raises an error that the resumed handler skips, and the column silently never reaches
        ' BLLDF.
        Employee.Fields(12).Name = "Comments" : Employee.Fields(12).Type = 203
        Employee.Indexes(0).Name = "PrimaryKey" : Employee.Indexes(0).Fields(0).Name = "Nr"
        Employee.SetDefault = False


        '####################################
        'Meeting Type
        ReDim MeetingType.Fields(3) : ReDim MeetingType.Indexes(0) : ReDim MeetingType.Indexes(0).Fields(0)
        ' The stored name contains a space; GetTableNames case 5 returns the identical string
        ' "Meeting Type".
        MeetingType.Name = "Meeting Type"

        MeetingType.Fields(0).Name = "Nr" : MeetingType.Fields(0).Type = 3 : MeetingType.Fields(0).AutoInc = True
        MeetingType.Fields(1).Name = "Description" : MeetingType.Fields(1).Type = 130 : MeetingType.Fields(1).Len = 100
        MeetingType.Fields(2).Name = "Description1" : MeetingType.Fields(2).Type = 130 : MeetingType.Fields(2).Len = 100
        MeetingType.Fields(3).Name = "Description2" : MeetingType.Fields(3).Type = 130 : MeetingType.Fields(3).Len = 100

        ' MeetingType, Category and Phase share the same four-column layout, an auto-increment Nr
        ' plus three text descriptions of length 100, so a change meant for all three must be
        ' repeated in each block.
        MeetingType.Indexes(0).Name = "PrimaryKey" : MeetingType.Indexes(0).Fields(0).Name = "Nr"
        MeetingType.SetDefault = False

        '####################################
        'Category
        ReDim Category.Fields(3) : ReDim Category.Indexes(0) : ReDim Category.Indexes(0).Fields(0)
        ' Same four-column layout as MeetingType; stored under number 6.
        Category.Name = "Category"

        Category.Fields(0).Name = "Nr" : Category.Fields(0).Type = 3 : Category.Fields(0).AutoInc = True
        Category.Fields(1).Name = "Description" : Category.Fields(1).Type = 130 : Category.Fields(1).Len = 100
        Category.Fields(2).Name = "Description1" : Category.Fields(2).Type = 130 : Category.Fields(2).Len = 100
        Category.Fields(3).Name = "Description2" : Category.Fields(3).Type = 130 : Category.Fields(3).Len = 100


        Category.Indexes(0).Name = "PrimaryKey" : Category.Indexes(0).Fields(0).Name = "Nr"
        Category.SetDefault = False


        '####################################
        'Phase
        ReDim Phase.Fields(3) : ReDim Phase.Indexes(0) : ReDim Phase.Indexes(0).Fields(0)
        ' Same four-column layout as MeetingType and Category; stored under number 7.
        Phase.Name = "Phase"


        Phase.Fields(0).Name = "Nr" : Phase.Fields(0).Type = 3 : Phase.Fields(0).AutoInc = True
        Phase.Fields(1).Name = "Description" : Phase.Fields(1).Type = 130 : Phase.Fields(1).Len = 100
        Phase.Fields(2).Name = "Description1" : Phase.Fields(2).Type = 130 : Phase.Fields(2).Len = 100
        Phase.Fields(3).Name = "Description2" : Phase.Fields(3).Type = 130 : Phase.Fields(3).Len = 100

        Phase.Indexes(0).Name = "PrimaryKey" : Phase.Indexes(0).Fields(0).Name = "Nr"
        Phase.SetDefault = False


        '####################################
        'MainMeeting 
        ReDim MainMeeting.Fields(8) : ReDim MainMeeting.Indexes(0) : ReDim MainMeeting.Indexes(0).Fields(0)
        ' MainMeeting, MainOI, MainResult, MainTask, MainTestProcess, MainCostControl and
        ' MainCostControl2 all use this nine-column layout, Fields(8), with every text column 250
        ' long; nothing ties the blocks together, so a change meant for all of them has to be
        ' copied into each one.
        MainMeeting.Name = "MainMeeting"

        MainMeeting.Fields(0).Name = "Nr" : MainMeeting.Fields(0).Type = 3 : MainMeeting.Fields(0).AutoInc = True
        MainMeeting.Fields(1).Name = "Code" : MainMeeting.Fields(1).Type = 130 : MainMeeting.Fields(1).Len = 250
        MainMeeting.Fields(2).Name = "Description" : MainMeeting.Fields(2).Type = 130 : MainMeeting.Fields(2).Len = 250

        ' System and Kind carry type code 3, the same integer-style code as Nr, unlike the text
        ' Group, SubGroup and Element that follow.
        MainMeeting.Fields(3).Name = "System" : MainMeeting.Fields(3).Type = 3
        MainMeeting.Fields(4).Name = "Kind" : MainMeeting.Fields(4).Type = 3
        MainMeeting.Fields(5).Name = "Group" : MainMeeting.Fields(5).Type = 130 : MainMeeting.Fields(5).Len = 250
        MainMeeting.Fields(6).Name = "SubGroup" : MainMeeting.Fields(6).Type = 130 : MainMeeting.Fields(6).Len = 250
        MainMeeting.Fields(7).Name = "Element" : MainMeeting.Fields(7).Type = 130 : MainMeeting.Fields(7).Len = 250
        MainMeeting.Fields(8).Name = "Comments" : MainMeeting.Fields(8).Type = 130 : MainMeeting.Fields(8).Len = 250

        MainMeeting.Indexes(0).Name = "PrimaryKey" : MainMeeting.Indexes(0).Fields(0).Name = "Nr"
        MainMeeting.SetDefault = False

        '#################################
        ' MainOI
        ReDim MainOI.Fields(8) : ReDim MainOI.Indexes(0) : ReDim MainOI.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting; stored under number 2.
        MainOI.Name = "MainOI"

        MainOI.Fields(0).Name = "Nr" : MainOI.Fields(0).Type = 3 : MainOI.Fields(0).AutoInc = True
        MainOI.Fields(1).Name = "Code" : MainOI.Fields(1).Type = 130 : MainOI.Fields(1).Len = 250
        MainOI.Fields(2).Name = "Description" : MainOI.Fields(2).Type = 130 : MainOI.Fields(2).Len = 250

        MainOI.Fields(3).Name = "System" : MainOI.Fields(3).Type = 3
        MainOI.Fields(4).Name = "Kind" : MainOI.Fields(4).Type = 3
        MainOI.Fields(5).Name = "Group" : MainOI.Fields(5).Type = 130 : MainOI.Fields(5).Len = 250
        MainOI.Fields(6).Name = "SubGroup" : MainOI.Fields(6).Type = 130 : MainOI.Fields(6).Len = 250
        MainOI.Fields(7).Name = "Element" : MainOI.Fields(7).Type = 130 : MainOI.Fields(7).Len = 250
        MainOI.Fields(8).Name = "Comments" : MainOI.Fields(8).Type = 130 : MainOI.Fields(8).Len = 250

        MainOI.Indexes(0).Name = "PrimaryKey" : MainOI.Indexes(0).Fields(0).Name = "Nr"
        MainOI.SetDefault = False

        ' MainResult
        ReDim MainResult.Fields(8) : ReDim MainResult.Indexes(0) : ReDim MainResult.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting; stored under number 3.
        MainResult.Name = "MainResult"

        MainResult.Fields(0).Name = "Nr" : MainResult.Fields(0).Type = 3 : MainResult.Fields(0).AutoInc = True
        MainResult.Fields(1).Name = "Code" : MainResult.Fields(1).Type = 130 : MainResult.Fields(1).Len = 250
        MainResult.Fields(2).Name = "Description" : MainResult.Fields(2).Type = 130 : MainResult.Fields(2).Len = 250

        MainResult.Fields(3).Name = "System" : MainResult.Fields(3).Type = 3
        MainResult.Fields(4).Name = "Kind" : MainResult.Fields(4).Type = 3
        MainResult.Fields(5).Name = "Group" : MainResult.Fields(5).Type = 130 : MainResult.Fields(5).Len = 250
        MainResult.Fields(6).Name = "SubGroup" : MainResult.Fields(6).Type = 130 : MainResult.Fields(6).Len = 250
        MainResult.Fields(7).Name = "Element" : MainResult.Fields(7).Type = 130 : MainResult.Fields(7).Len = 250
        MainResult.Fields(8).Name = "Comments" : MainResult.Fields(8).Type = 130 : MainResult.Fields(8).Len = 250

        MainResult.Indexes(0).Name = "PrimaryKey" : MainResult.Indexes(0).Fields(0).Name = "Nr"
        MainResult.SetDefault = False


        '####################################
        'Open Item 
        ReDim OpenItem.Fields(21) : ReDim OpenItem.Indexes(0) : ReDim OpenItem.Indexes(0).Fields(0)
        ' The stored name contains a space and matches GetTableNames case 8 exactly; the table
        ' also has a column named OpenItem, which is a different string without the space.
        OpenItem.Name = "Open Item"


        ' Fields(21) gives 22 columns, 0 through 21, the second-widest table after Task.
        OpenItem.Fields(0).Name = "Nr" : OpenItem.Fields(0).Type = 3 : OpenItem.Fields(0).AutoInc = True
        OpenItem.Fields(1).Name = "MeetingType" : OpenItem.Fields(1).Type = 3
        OpenItem.Fields(2).Name = "RefNr" : OpenItem.Fields(2).Type = 3
        OpenItem.Fields(3).Name = "Category" : OpenItem.Fields(3).Type = 3
        ' Show and Priority are text columns of length 1, so each holds a single character; Result
        ' and Task repeat the same two columns.
        OpenItem.Fields(4).Name = "Show" : OpenItem.Fields(4).Type = 130 : OpenItem.Fields(4).Len = 1

        ' These three columns, OriginalDDate and the DateEntered and DateEdited pair below all
        ' share type code 7.
        OpenItem.Fields(5).Name = "EntryDate" : OpenItem.Fields(5).Type = 7
        OpenItem.Fields(6).Name = "DueDate" : OpenItem.Fields(6).Type = 7
        OpenItem.Fields(7).Name = "DateDone" : OpenItem.Fields(7).Type = 7


        OpenItem.Fields(8).Name = "Title" : OpenItem.Fields(8).Type = 130 : OpenItem.Fields(8).Len = 150
        OpenItem.Fields(9).Name = "Comments" : OpenItem.Fields(9).Type = 203
        OpenItem.Fields(10).Name = "Responsible" : OpenItem.Fields(10).Type = 3
        OpenItem.Fields(11).Name = "Priority" : OpenItem.Fields(11).Type = 130 : OpenItem.Fields(11).Len = 1

        OpenItem.Fields(12).Name = "OriginalDDate" : OpenItem.Fields(12).Type = 7
        OpenItem.Fields(13).Name = "OpenItem" : OpenItem.Fields(13).Type = 3

        OpenItem.Fields(14).Name = "DateEntered" : OpenItem.Fields(14).Type = 7
        OpenItem.Fields(15).Name = "DateEdited" : OpenItem.Fields(15).Type = 7
        ' EnteredBy and EditedBy carry the same integer code as Nr in Employees; Meeting, Result
        ' and Task repeat this pair.
        OpenItem.Fields(16).Name = "EnteredBy" : OpenItem.Fields(16).Type = 3
        OpenItem.Fields(17).Name = "EditedBy" : OpenItem.Fields(17).Type = 3
        OpenItem.Fields(18).Name = "Code" : OpenItem.Fields(18).Type = 130 : OpenItem.Fields(18).Len = 50

        ' Documents uses type code 11, the code also used by the Documents column of Meeting,
        ' Result, Task and TestProcess and by EmailSent in TestProcess.
        OpenItem.Fields(19).Name = "Documents" : OpenItem.Fields(19).Type = 11
        OpenItem.Fields(20).Name = "Initials" : OpenItem.Fields(20).Type = 130 : OpenItem.Fields(20).Len = 100
        ' Phase is the last slot of Fields(21); a new column needs the bound raised first.
        OpenItem.Fields(21).Name = "Phase" : OpenItem.Fields(21).Type = 3


        OpenItem.Indexes(0).Name = "PrimaryKey" : OpenItem.Indexes(0).Fields(0).Name = "Nr"
        OpenItem.SetDefault = False

        ' Activities
        ReDim Activities.Fields(15) : ReDim Activities.Indexes(0) : ReDim Activities.Indexes(0).Fields(0)
        ' Fields(2) through Fields(13) come in IS and Target pairs: four pairs with type code 5,
        ' then two pairs with code 7.
        Activities.Name = "Activities"

        Activities.Fields(0).Name = "Nr" : Activities.Fields(0).Type = 3 : Activities.Fields(0).AutoInc = True
        Activities.Fields(1).Name = "ResultNr" : Activities.Fields(1).Type = 3
        Activities.Fields(2).Name = "DurationIS" : Activities.Fields(2).Type = 5
        Activities.Fields(3).Name = "DurationTarget" : Activities.Fields(3).Type = 5
        Activities.Fields(4).Name = "ManhoursIS" : Activities.Fields(4).Type = 5
        Activities.Fields(5).Name = "ManhoursTarget" : Activities.Fields(5).Type = 5
        Activities.Fields(6).Name = "ValueIS" : Activities.Fields(6).Type = 5
        Activities.Fields(7).Name = "ValueTarget" : Activities.Fields(7).Type = 5
        Activities.Fields(8).Name = "BudgetIS" : Activities.Fields(8).Type = 5
        Activities.Fields(9).Name = "BudgetTarget" : Activities.Fields(9).Type = 5
        Activities.Fields(10).Name = "StartDateIS" : Activities.Fields(10).Type = 7
        Activities.Fields(11).Name = "StartDateTarget" : Activities.Fields(11).Type = 7
        Activities.Fields(12).Name = "EndDateIS" : Activities.Fields(12).Type = 7
        Activities.Fields(13).Name = "EndDateTarget" : Activities.Fields(13).Type = 7
        Activities.Fields(14).Name = "ProgressMemo" : Activities.Fields(14).Type = 203

        ' OINr sits at index 15, the upper bound of Fields(15), after the memo column, so the
        ' table has 16 columns.
        Activities.Fields(15).Name = "OINr" : Activities.Fields(15).Type = 3

        Activities.Indexes(0).Name = "PrimaryKey" : Activities.Indexes(0).Fields(0).Name = "Nr"
        Activities.SetDefault = False

        ' Documents
        ReDim Documents.Fields(5) : ReDim Documents.Indexes(0) : ReDim Documents.Indexes(0).Fields(0)
        ' Besides the key, Documents has two integer columns, Type and TypeNr, and three text
        ' columns of lengths 100, 250 and 250.
        Documents.Name = "Documents"

        Documents.Fields(0).Name = "Nr" : Documents.Fields(0).Type = 3 : Documents.Fields(0).AutoInc = True
        Documents.Fields(1).Name = "Type" : Documents.Fields(1).Type = 3
        Documents.Fields(2).Name = "TypeNr" : Documents.Fields(2).Type = 3
        Documents.Fields(3).Name = "Document" : Documents.Fields(3).Type = 130 : Documents.Fields(3).Len = 100
        Documents.Fields(4).Name = "DocumentPath" : Documents.Fields(4).Type = 130 : Documents.Fields(4).Len = 250
        Documents.Fields(5).Name = "Comments" : Documents.Fields(5).Type = 130 : Documents.Fields(5).Len = 250

        Documents.Indexes(0).Name = "PrimaryKey" : Documents.Indexes(0).Fields(0).Name = "Nr"
        Documents.SetDefault = False

        ' Meeting 
        ReDim Meeting.Fields(15) : ReDim Meeting.Indexes(0) : ReDim Meeting.Indexes(0).Fields(0)
        ' Fields(15) gives 16 columns; MeetingLeader and OILink are integer-coded like Nr, and
        ' TimeM is the only code 5 column.
        Meeting.Name = "Meeting"

        Meeting.Fields(0).Name = "Nr" : Meeting.Fields(0).Type = 3 : Meeting.Fields(0).AutoInc = True
        Meeting.Fields(1).Name = "MeetingType" : Meeting.Fields(1).Type = 3
        Meeting.Fields(2).Name = "Title" : Meeting.Fields(2).Type = 130 : Meeting.Fields(2).Len = 150
        Meeting.Fields(3).Name = "MeetingText" : Meeting.Fields(3).Type = 203
        Meeting.Fields(4).Name = "MeetingLeader" : Meeting.Fields(4).Type = 3
        Meeting.Fields(5).Name = "MeetingDate" : Meeting.Fields(5).Type = 7
        Meeting.Fields(6).Name = "OILink" : Meeting.Fields(6).Type = 3
        Meeting.Fields(7).Name = "TimeM" : Meeting.Fields(7).Type = 5
        Meeting.Fields(8).Name = "DateEntered" : Meeting.Fields(8).Type = 7
        Meeting.Fields(9).Name = "DateEdited" : Meeting.Fields(9).Type = 7
        Meeting.Fields(10).Name = "EnteredBy" : Meeting.Fields(10).Type = 3
        Meeting.Fields(11).Name = "EditedBy" : Meeting.Fields(11).Type = 3

        Meeting.Fields(12).Name = "Code" : Meeting.Fields(12).Type = 130 : Meeting.Fields(12).Len = 50
        Meeting.Fields(13).Name = "Documents" : Meeting.Fields(13).Type = 11

        Meeting.Fields(14).Name = "Initials" : Meeting.Fields(14).Type = 130 : Meeting.Fields(14).Len = 100
        Meeting.Fields(15).Name = "MinutesDate" : Meeting.Fields(15).Type = 7

        Meeting.Indexes(0).Name = "PrimaryKey" : Meeting.Indexes(0).Fields(0).Name = "Nr"
        Meeting.SetDefault = False

        ' Result 
        ReDim Result.Fields(17) : ReDim Result.Indexes(0) : ReDim Result.Indexes(0).Fields(0)
        ' Fields(17) gives 18 columns. The layout follows Open Item's pattern of Show, dates,
        ' Title, Comments and Responsible, but adds Requestor and a 50-long Version and has no
        ' RefNr, Category or Phase.
        Result.Name = "Result"

        Result.Fields(0).Name = "Nr" : Result.Fields(0).Type = 3 : Result.Fields(0).AutoInc = True
        Result.Fields(1).Name = "Show" : Result.Fields(1).Type = 130 : Result.Fields(1).Len = 1

        Result.Fields(2).Name = "EntryDate" : Result.Fields(2).Type = 7
        Result.Fields(3).Name = "Deadline" : Result.Fields(3).Type = 7
        Result.Fields(4).Name = "DateDone" : Result.Fields(4).Type = 7

        Result.Fields(5).Name = "Title" : Result.Fields(5).Type = 130 : Result.Fields(5).Len = 150
        Result.Fields(6).Name = "Comments" : Result.Fields(6).Type = 203
        Result.Fields(7).Name = "Responsible" : Result.Fields(7).Type = 3
        Result.Fields(8).Name = "Requestor" : Result.Fields(8).Type = 3
        Result.Fields(9).Name = "Priority" : Result.Fields(9).Type = 130 : Result.Fields(9).Len = 1
        Result.Fields(10).Name = "Version" : Result.Fields(10).Type = 130 : Result.Fields(10).Len = 50


        Result.Fields(11).Name = "DateEntered" : Result.Fields(11).Type = 7
        Result.Fields(12).Name = "DateEdited" : Result.Fields(12).Type = 7
        Result.Fields(13).Name = "EnteredBy" : Result.Fields(13).Type = 3
        Result.Fields(14).Name = "EditedBy" : Result.Fields(14).Type = 3

        Result.Fields(15).Name = "Code" : Result.Fields(15).Type = 130 : Result.Fields(15).Len = 50
        Result.Fields(16).Name = "Documents" : Result.Fields(16).Type = 11

        ' Initials is the final column, index 17, the upper bound set above.
        Result.Fields(17).Name = "Initials" : Result.Fields(17).Type = 130 : Result.Fields(17).Len = 100
        Result.Indexes(0).Name = "PrimaryKey" : Result.Indexes(0).Fields(0).Name = "Nr"
        Result.SetDefault = False


        '####################################
        'Participant 
        ReDim Participant.Fields(2) : ReDim Participant.Indexes(0) : ReDim Participant.Indexes(0).Fields(0)
        ' Three columns only: the key plus two integer columns, one of which has the same name,
        ' Participant, as the table itself.
        Participant.Name = "Participant"

        Participant.Fields(0).Name = "Nr" : Participant.Fields(0).Type = 3 : Participant.Fields(0).AutoInc = True
        Participant.Fields(1).Name = "Meeting" : Participant.Fields(1).Type = 3
        Participant.Fields(2).Name = "Participant" : Participant.Fields(2).Type = 3

        ' Participant also sets the PrimaryKey flag on its index, unlike the tables before it
        ' other than CTF.
        Participant.Indexes(0).Name = "PrimaryKey" : Participant.Indexes(0).Fields(0).Name = "Nr" : Participant.Indexes(0).PrimaryKey = True
        Participant.SetDefault = False

        '####################################
        'Invitation 
        ReDim Invitation.Fields(5) : ReDim Invitation.Indexes(0) : ReDim Invitation.Indexes(0).Fields(0)
        ' Invitation and Protocol have identical six-column layouts: Meeting as an integer, two
        ' 150-long text columns and two code 203 columns without a Len.
        Invitation.Name = "Invitation"

        Invitation.Fields(0).Name = "Nr" : Invitation.Fields(0).Type = 3 : Invitation.Fields(0).AutoInc = True
        Invitation.Fields(1).Name = "Meeting" : Invitation.Fields(1).Type = 3
        Invitation.Fields(2).Name = "Title" : Invitation.Fields(2).Type = 130 : Invitation.Fields(2).Len = 150
        Invitation.Fields(3).Name = "PlaceTime" : Invitation.Fields(3).Type = 130 : Invitation.Fields(3).Len = 150
        Invitation.Fields(4).Name = "Header" : Invitation.Fields(4).Type = 203
        Invitation.Fields(5).Name = "Footer" : Invitation.Fields(5).Type = 203

        Invitation.Indexes(0).Name = "PrimaryKey" : Invitation.Indexes(0).Fields(0).Name = "Nr" : Invitation.Indexes(0).PrimaryKey = True
        Invitation.SetDefault = False

        '#################################
        ' MStructure
        ReDim MStructure.Fields(11) : ReDim MStructure.Indexes(0) : ReDim MStructure.Indexes(0).Fields(0)
        ' MStructure reuses the first eight column names of the Main tables, but Code, Group,
        ' SubGroup and Element are 150 long instead of 250; MDetails repeats this shorter variant.
        MStructure.Name = "MStructure"

        MStructure.Fields(0).Name = "Nr" : MStructure.Fields(0).Type = 3 : MStructure.Fields(0).AutoInc = True
        MStructure.Fields(1).Name = "Code" : MStructure.Fields(1).Type = 130 : MStructure.Fields(1).Len = 150
        MStructure.Fields(2).Name = "Description" : MStructure.Fields(2).Type = 130 : MStructure.Fields(2).Len = 250

        MStructure.Fields(3).Name = "System" : MStructure.Fields(3).Type = 3
        MStructure.Fields(4).Name = "Kind" : MStructure.Fields(4).Type = 3
        MStructure.Fields(5).Name = "Group" : MStructure.Fields(5).Type = 130 : MStructure.Fields(5).Len = 150
        MStructure.Fields(6).Name = "SubGroup" : MStructure.Fields(6).Type = 130 : MStructure.Fields(6).Len = 150
        MStructure.Fields(7).Name = "Element" : MStructure.Fields(7).Type = 130 : MStructure.Fields(7).Len = 150

        MStructure.Fields(8).Name = "Notes" : MStructure.Fields(8).Type = 203

        ' Meeting and Responsible are integer-coded like Nr, not text like the Group columns above
        ' them.
        MStructure.Fields(9).Name = "Meeting" : MStructure.Fields(9).Type = 3
        MStructure.Fields(10).Name = "Responsible" : MStructure.Fields(10).Type = 3

        ' TimeString is the last of twelve columns, the upper bound Fields(11).
        MStructure.Fields(11).Name = "TimeString" : MStructure.Fields(11).Type = 130 : MStructure.Fields(11).Len = 150


        MStructure.Indexes(0).Name = "PrimaryKey" : MStructure.Indexes(0).Fields(0).Name = "Nr"
        MStructure.SetDefault = False

        '####################################
        'Tasks 
        ReDim Task.Fields(25) : ReDim Task.Indexes(0) : ReDim Task.Indexes(0).Fields(0)
        ' The stored name is the singular "Task", matching GetTableNames case 17, even though the
        ' section comment above says Tasks.
        Task.Name = "Task"

        ' Fields(25) gives 26 columns, 0 through 25, the widest table in this module.
        Task.Fields(0).Name = "Nr" : Task.Fields(0).Type = 3 : Task.Fields(0).AutoInc = True
        Task.Fields(1).Name = "Show" : Task.Fields(1).Type = 130 : Task.Fields(1).Len = 1

        Task.Fields(2).Name = "EntryDate" : Task.Fields(2).Type = 7
        Task.Fields(3).Name = "Deadline" : Task.Fields(3).Type = 7
        Task.Fields(4).Name = "ActualEndDate" : Task.Fields(4).Type = 7
        Task.Fields(5).Name = "PlannedEndDate" : Task.Fields(5).Type = 7

        Task.Fields(6).Name = "Description" : Task.Fields(6).Type = 130 : Task.Fields(6).Len = 150
        Task.Fields(7).Name = "Responsible" : Task.Fields(7).Type = 3
        Task.Fields(8).Name = "Introduction" : Task.Fields(8).Type = 203
        Task.Fields(9).Name = "TaskDescription" : Task.Fields(9).Type = 203
        Task.Fields(10).Name = "DeliverableDescription" : Task.Fields(10).Type = 203

        ' Four code 5 columns in IS and Target pairs; RevisedExpenditure and RevisedCost below use
        ' the same code.
        Task.Fields(11).Name = "ManHoursIS" : Task.Fields(11).Type = 5
        Task.Fields(12).Name = "ManHoursTarget" : Task.Fields(12).Type = 5
        Task.Fields(13).Name = "CostIS" : Task.Fields(13).Type = 5
        Task.Fields(14).Name = "CostTarget" : Task.Fields(14).Type = 5

        Task.Fields(15).Name = "Priority" : Task.Fields(15).Type = 130 : Task.Fields(15).Len = 1
        Task.Fields(16).Name = "RevisedDueDate" : Task.Fields(16).Type = 7
        Task.Fields(17).Name = "RevisedExpenditure" : Task.Fields(17).Type = 5
        Task.Fields(18).Name = "RevisedCost" : Task.Fields(18).Type = 5
        Task.Fields(19).Name = "DateEdited" : Task.Fields(19).Type = 7
        Task.Fields(20).Name = "EnteredBy" : Task.Fields(20).Type = 3
        Task.Fields(21).Name = "EditedBy" : Task.Fields(21).Type = 3

        Task.Fields(22).Name = "Code" : Task.Fields(22).Type = 130 : Task.Fields(22).Len = 50
        Task.Fields(23).Name = "Documents" : Task.Fields(23).Type = 11

        Task.Fields(24).Name = "Initials" : Task.Fields(24).Type = 130 : Task.Fields(24).Len = 100
        ' TaskNr is the last slot allowed by Fields(25) and is a separate integer column from the
        ' key Nr.
        Task.Fields(25).Name = "TaskNr" : Task.Fields(25).Type = 3

        Task.Indexes(0).Name = "PrimaryKey" : Task.Indexes(0).Fields(0).Name = "Nr"
        Task.SetDefault = False

        '####################################
        'Result OI 
        ReDim ResultOI.Fields(2) : ReDim ResultOI.Indexes(0) : ReDim ResultOI.Indexes(0).Fields(0)
        ' Besides its key, ResultOI holds only two integer columns, ResultNr and OINr; the same
        ' two names appear in TestProcess and OINr in Activities.
        ResultOI.Name = "ResultOI"

        ResultOI.Fields(0).Name = "Nr" : ResultOI.Fields(0).Type = 3 : ResultOI.Fields(0).AutoInc = True
        ResultOI.Fields(1).Name = "ResultNr" : ResultOI.Fields(1).Type = 3
        ResultOI.Fields(2).Name = "OINr" : ResultOI.Fields(2).Type = 3

        ResultOI.Indexes(0).Name = "PrimaryKey" : ResultOI.Indexes(0).Fields(0).Name = "Nr" : ResultOI.Indexes(0).PrimaryKey = True
        ResultOI.SetDefault = False

        '#################################
        ' MDetails
        ReDim MDetails.Fields(17) : ReDim MDetails.Indexes(0) : ReDim MDetails.Indexes(0).Fields(0)
        ' Fields(17) gives 18 columns: the eight MStructure-style columns with 150-long text, then
        ' Meeting, a P-prefixed group of three and a T-prefixed group of five, and Duration as a
        ' 100-long text column rather than a number.
        MDetails.Name = "MDetails"

        MDetails.Fields(0).Name = "Nr" : MDetails.Fields(0).Type = 3 : MDetails.Fields(0).AutoInc = True
        MDetails.Fields(1).Name = "Code" : MDetails.Fields(1).Type = 130 : MDetails.Fields(1).Len = 150
        MDetails.Fields(2).Name = "Description" : MDetails.Fields(2).Type = 130 : MDetails.Fields(2).Len = 250

        MDetails.Fields(3).Name = "System" : MDetails.Fields(3).Type = 3
        MDetails.Fields(4).Name = "Kind" : MDetails.Fields(4).Type = 3
        MDetails.Fields(5).Name = "Group" : MDetails.Fields(5).Type = 130 : MDetails.Fields(5).Len = 150
        MDetails.Fields(6).Name = "SubGroup" : MDetails.Fields(6).Type = 130 : MDetails.Fields(6).Len = 150
        MDetails.Fields(7).Name = "Element" : MDetails.Fields(7).Type = 130 : MDetails.Fields(7).Len = 150

        MDetails.Fields(8).Name = "Meeting" : MDetails.Fields(8).Type = 3
        MDetails.Fields(9).Name = "PResponsible" : MDetails.Fields(9).Type = 3
        MDetails.Fields(10).Name = "PNote" : MDetails.Fields(10).Type = 203
        MDetails.Fields(11).Name = "PTime" : MDetails.Fields(11).Type = 7

        MDetails.Fields(12).Name = "TResponsible" : MDetails.Fields(12).Type = 3
        MDetails.Fields(13).Name = "TNote" : MDetails.Fields(13).Type = 203
        ' TPositionType and TPriority are both text of length 1, a single character each.
        MDetails.Fields(14).Name = "TPositionType" : MDetails.Fields(14).Type = 130 : MDetails.Fields(14).Len = 1

        MDetails.Fields(15).Name = "TDueDate" : MDetails.Fields(15).Type = 7
        MDetails.Fields(16).Name = "TPriority" : MDetails.Fields(16).Type = 130 : MDetails.Fields(16).Len = 1

        MDetails.Fields(17).Name = "Duration" : MDetails.Fields(17).Type = 130 : MDetails.Fields(17).Len = 100


        MDetails.Indexes(0).Name = "PrimaryKey" : MDetails.Indexes(0).Fields(0).Name = "Nr"
        MDetails.SetDefault = False

        '#################################
        ' MainTask
        ReDim MainTask.Fields(8) : ReDim MainTask.Indexes(0) : ReDim MainTask.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting; stored under number 20.
        MainTask.Name = "MainTask"

        MainTask.Fields(0).Name = "Nr" : MainTask.Fields(0).Type = 3 : MainTask.Fields(0).AutoInc = True
        MainTask.Fields(1).Name = "Code" : MainTask.Fields(1).Type = 130 : MainTask.Fields(1).Len = 250
        MainTask.Fields(2).Name = "Description" : MainTask.Fields(2).Type = 130 : MainTask.Fields(2).Len = 250

        MainTask.Fields(3).Name = "System" : MainTask.Fields(3).Type = 3
        MainTask.Fields(4).Name = "Kind" : MainTask.Fields(4).Type = 3
        MainTask.Fields(5).Name = "Group" : MainTask.Fields(5).Type = 130 : MainTask.Fields(5).Len = 250
        MainTask.Fields(6).Name = "SubGroup" : MainTask.Fields(6).Type = 130 : MainTask.Fields(6).Len = 250
        MainTask.Fields(7).Name = "Element" : MainTask.Fields(7).Type = 130 : MainTask.Fields(7).Len = 250
        MainTask.Fields(8).Name = "Comments" : MainTask.Fields(8).Type = 130 : MainTask.Fields(8).Len = 250

        MainTask.Indexes(0).Name = "PrimaryKey" : MainTask.Indexes(0).Fields(0).Name = "Nr"
        MainTask.SetDefault = False

        '#################################
        ' Protocol
        ReDim Protocol.Fields(5) : ReDim Protocol.Indexes(0) : ReDim Protocol.Indexes(0).Fields(0)
        ' Same six-column layout as Invitation, including the PrimaryKey flag; stored under number
        ' 21.
        Protocol.Name = "Protocol"

        Protocol.Fields(0).Name = "Nr" : Protocol.Fields(0).Type = 3 : Protocol.Fields(0).AutoInc = True
        Protocol.Fields(1).Name = "Meeting" : Protocol.Fields(1).Type = 3
        Protocol.Fields(2).Name = "Title" : Protocol.Fields(2).Type = 130 : Protocol.Fields(2).Len = 150
        Protocol.Fields(3).Name = "PlaceTime" : Protocol.Fields(3).Type = 130 : Protocol.Fields(3).Len = 150
        Protocol.Fields(4).Name = "Header" : Protocol.Fields(4).Type = 203
        Protocol.Fields(5).Name = "Footer" : Protocol.Fields(5).Type = 203

        Protocol.Indexes(0).Name = "PrimaryKey" : Protocol.Indexes(0).Fields(0).Name = "Nr" : Protocol.Indexes(0).PrimaryKey = True
        Protocol.SetDefault = False


        '####################################
        'TestProcess 
        ReDim TestProcess.Fields(16) : ReDim TestProcess.Indexes(0) : ReDim TestProcess.Indexes(0).Fields(0)
        ' Fields(16) gives 17 columns. The P and T groups mirror each other, Responsible, DueDate,
        ' DateDone, Expenditure and Memo each, and only the T side has a status column, TStatus,
        ' 20 long.
        TestProcess.Name = "TestProcess"

        TestProcess.Fields(0).Name = "Nr" : TestProcess.Fields(0).Type = 3 : TestProcess.Fields(0).AutoInc = True

        TestProcess.Fields(1).Name = "PResponsible" : TestProcess.Fields(1).Type = 3
        TestProcess.Fields(2).Name = "PDueDate" : TestProcess.Fields(2).Type = 7
        TestProcess.Fields(3).Name = "PDateDone" : TestProcess.Fields(3).Type = 7
        TestProcess.Fields(4).Name = "PExpenditure" : TestProcess.Fields(4).Type = 5
        TestProcess.Fields(5).Name = "PMemo" : TestProcess.Fields(5).Type = 203

        TestProcess.Fields(6).Name = "TResponsible" : TestProcess.Fields(6).Type = 3
        TestProcess.Fields(7).Name = "TDueDate" : TestProcess.Fields(7).Type = 7
        TestProcess.Fields(8).Name = "TDateDone" : TestProcess.Fields(8).Type = 7
        TestProcess.Fields(9).Name = "TExpenditure" : TestProcess.Fields(9).Type = 5
        TestProcess.Fields(10).Name = "TMemo" : TestProcess.Fields(10).Type = 203
        TestProcess.Fields(11).Name = "TStatus" : TestProcess.Fields(11).Type = 130 : TestProcess.Fields(11).Len = 20

        TestProcess.Fields(12).Name = "ResultNr" : TestProcess.Fields(12).Type = 3
        TestProcess.Fields(13).Name = "OINr" : TestProcess.Fields(13).Type = 3

        ' EmailSent and Documents below share type code 11.
        TestProcess.Fields(14).Name = "EmailSent" : TestProcess.Fields(14).Type = 11

        TestProcess.Fields(15).Name = "Code" : TestProcess.Fields(15).Type = 130 : TestProcess.Fields(15).Len = 50
        TestProcess.Fields(16).Name = "Documents" : TestProcess.Fields(16).Type = 11

        TestProcess.Indexes(0).Name = "PrimaryKey" : TestProcess.Indexes(0).Fields(0).Name = "Nr" : TestProcess.Indexes(0).PrimaryKey = True
        TestProcess.SetDefault = False

        '#################################
        ' MainTestProcess
        ReDim MainTestProcess.Fields(8) : ReDim MainTestProcess.Indexes(0) : ReDim MainTestProcess.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting; stored under number 23.
        MainTestProcess.Name = "MainTestProcess"

        MainTestProcess.Fields(0).Name = "Nr" : MainTestProcess.Fields(0).Type = 3 : MainTestProcess.Fields(0).AutoInc = True
        MainTestProcess.Fields(1).Name = "Code" : MainTestProcess.Fields(1).Type = 130 : MainTestProcess.Fields(1).Len = 250
        MainTestProcess.Fields(2).Name = "Description" : MainTestProcess.Fields(2).Type = 130 : MainTestProcess.Fields(2).Len = 250

        MainTestProcess.Fields(3).Name = "System" : MainTestProcess.Fields(3).Type = 3
        MainTestProcess.Fields(4).Name = "Kind" : MainTestProcess.Fields(4).Type = 3
        MainTestProcess.Fields(5).Name = "Group" : MainTestProcess.Fields(5).Type = 130 : MainTestProcess.Fields(5).Len = 250
        MainTestProcess.Fields(6).Name = "SubGroup" : MainTestProcess.Fields(6).Type = 130 : MainTestProcess.Fields(6).Len = 250
        MainTestProcess.Fields(7).Name = "Element" : MainTestProcess.Fields(7).Type = 130 : MainTestProcess.Fields(7).Len = 250
        MainTestProcess.Fields(8).Name = "Comments" : MainTestProcess.Fields(8).Type = 130 : MainTestProcess.Fields(8).Len = 250


        MainTestProcess.Indexes(0).Name = "PrimaryKey" : MainTestProcess.Indexes(0).Fields(0).Name = "Nr"
        MainTestProcess.SetDefault = False

        '#################################
        ' MVersion
        ReDim MVersion.Fields(1) : ReDim MVersion.Indexes(0) : ReDim MVersion.Indexes(0).Fields(0)
        ' The smallest definition together with CTF: two columns, Fields(1), with a 50-long
        ' Description.
        MVersion.Name = "MVersion"

        MVersion.Fields(0).Name = "Nr" : MVersion.Fields(0).Type = 3 : MVersion.Fields(0).AutoInc = True
        MVersion.Fields(1).Name = "Description" : MVersion.Fields(1).Type = 130 : MVersion.Fields(1).Len = 50

        MVersion.Indexes(0).Name = "PrimaryKey" : MVersion.Indexes(0).Fields(0).Name = "Nr" : MVersion.Indexes(0).PrimaryKey = True
        MVersion.SetDefault = False


        '#################################
        ' StatusDefinition
        ReDim StatusDefinition.Fields(2) : ReDim StatusDefinition.Indexes(0) : ReDim StatusDefinition.Indexes(0).Fields(0)
        ' Three columns: the key and two 50-long descriptions, numbered 25 in CreateTable and
        ' GetTableNames.
        StatusDefinition.Name = "StatusDefinition"

        StatusDefinition.Fields(0).Name = "Nr" : StatusDefinition.Fields(0).Type = 3 : StatusDefinition.Fields(0).AutoInc = True
        StatusDefinition.Fields(1).Name = "Description" : StatusDefinition.Fields(1).Type = 130 : StatusDefinition.Fields(1).Len = 50
        StatusDefinition.Fields(2).Name = "Description2" : StatusDefinition.Fields(2).Type = 130 : StatusDefinition.Fields(2).Len = 50

        StatusDefinition.Indexes(0).Name = "PrimaryKey" : StatusDefinition.Indexes(0).Fields(0).Name = "Nr" : StatusDefinition.Indexes(0).PrimaryKey = True
        StatusDefinition.SetDefault = False

        '#################################
        ' Main CostControl
        ReDim MainCostControl.Fields(8) : ReDim MainCostControl.Indexes(0) : ReDim MainCostControl.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting; stored under number 26.
        MainCostControl.Name = "MainCostControl"

        MainCostControl.Fields(0).Name = "Nr" : MainCostControl.Fields(0).Type = 3 : MainCostControl.Fields(0).AutoInc = True
        MainCostControl.Fields(1).Name = "Code" : MainCostControl.Fields(1).Type = 130 : MainCostControl.Fields(1).Len = 250
        MainCostControl.Fields(2).Name = "Description" : MainCostControl.Fields(2).Type = 130 : MainCostControl.Fields(2).Len = 250

        MainCostControl.Fields(3).Name = "System" : MainCostControl.Fields(3).Type = 3
        MainCostControl.Fields(4).Name = "Kind" : MainCostControl.Fields(4).Type = 3
        MainCostControl.Fields(5).Name = "Group" : MainCostControl.Fields(5).Type = 130 : MainCostControl.Fields(5).Len = 250
        MainCostControl.Fields(6).Name = "SubGroup" : MainCostControl.Fields(6).Type = 130 : MainCostControl.Fields(6).Len = 250
        MainCostControl.Fields(7).Name = "Element" : MainCostControl.Fields(7).Type = 130 : MainCostControl.Fields(7).Len = 250
        MainCostControl.Fields(8).Name = "Comments" : MainCostControl.Fields(8).Type = 130 : MainCostControl.Fields(8).Len = 250


        MainCostControl.Indexes(0).Name = "PrimaryKey" : MainCostControl.Indexes(0).Fields(0).Name = "Nr"
        MainCostControl.SetDefault = False
        ' Cost Control
        ReDim CostControl.Fields(10) : ReDim CostControl.Indexes(0) : ReDim CostControl.Indexes(0).Fields(0)
        ' Fields(10) gives 11 columns; between the integer columns Employee and PerformanceType
        ' and the integer columns Phase and Category sit seven code 5 columns from Rate to
        ' Difference. No code in this module computes any of them.
        CostControl.Name = "CostControl"

        CostControl.Fields(0).Name = "Nr" : CostControl.Fields(0).Type = 3 : CostControl.Fields(0).AutoInc = True
        CostControl.Fields(1).Name = "Employee" : CostControl.Fields(1).Type = 3
        CostControl.Fields(2).Name = "PerformanceType" : CostControl.Fields(2).Type = 3
        CostControl.Fields(3).Name = "Rate" : CostControl.Fields(3).Type = 5
        CostControl.Fields(4).Name = "Effort" : CostControl.Fields(4).Type = 5
        CostControl.Fields(5).Name = "FixedCost" : CostControl.Fields(5).Type = 5
        CostControl.Fields(6).Name = "Total" : CostControl.Fields(6).Type = 5
        CostControl.Fields(7).Name = "ISValue" : CostControl.Fields(7).Type = 5
        CostControl.Fields(8).Name = "Difference" : CostControl.Fields(8).Type = 5

        CostControl.Fields(9).Name = "Phase" : CostControl.Fields(9).Type = 3
        CostControl.Fields(10).Name = "Category" : CostControl.Fields(10).Type = 3

        CostControl.Indexes(0).Name = "PrimaryKey" : CostControl.Indexes(0).Fields(0).Name = "Nr"
        CostControl.SetDefault = False

        ' Main CostControl 2 for budget
        ReDim MainCostControl2.Fields(8) : ReDim MainCostControl2.Indexes(0) : ReDim MainCostControl2.Indexes(0).Fields(0)
        ' Same nine-column layout as MainMeeting, under its own stored name MainCostControl2 and
        ' number 28.
        MainCostControl2.Name = "MainCostControl2"

        MainCostControl2.Fields(0).Name = "Nr" : MainCostControl2.Fields(0).Type = 3 : MainCostControl2.Fields(0).AutoInc = True
        MainCostControl2.Fields(1).Name = "Code" : MainCostControl2.Fields(1).Type = 130 : MainCostControl2.Fields(1).Len = 250
        MainCostControl2.Fields(2).Name = "Description" : MainCostControl2.Fields(2).Type = 130 : MainCostControl2.Fields(2).Len = 250

        MainCostControl2.Fields(3).Name = "System" : MainCostControl2.Fields(3).Type = 3
        MainCostControl2.Fields(4).Name = "Kind" : MainCostControl2.Fields(4).Type = 3
        MainCostControl2.Fields(5).Name = "Group" : MainCostControl2.Fields(5).Type = 130 : MainCostControl2.Fields(5).Len = 250
        MainCostControl2.Fields(6).Name = "SubGroup" : MainCostControl2.Fields(6).Type = 130 : MainCostControl2.Fields(6).Len = 250
        MainCostControl2.Fields(7).Name = "Element" : MainCostControl2.Fields(7).Type = 130 : MainCostControl2.Fields(7).Len = 250
        MainCostControl2.Fields(8).Name = "Comments" : MainCostControl2.Fields(8).Type = 130 : MainCostControl2.Fields(8).Len = 250


        MainCostControl2.Indexes(0).Name = "PrimaryKey" : MainCostControl2.Indexes(0).Fields(0).Name = "Nr"
        MainCostControl2.SetDefault = False

        ' Performance Type S
        ReDim PerformanceTypeS.Fields(8) : ReDim PerformanceTypeS.Indexes(0) : ReDim PerformanceTypeS.Indexes(0).Fields(0)
        ' Nine columns with short text lengths: Color is 2 long, Expense 1, VatCode 4 and Code,
        ' Income and Unit 10 each; AmountPerUnit is the only code 5 column.
        PerformanceTypeS.Name = "PerformanceTypeS"

        PerformanceTypeS.Fields(0).Name = "Nr" : PerformanceTypeS.Fields(0).Type = 3 : PerformanceTypeS.Fields(0).AutoInc = True
        PerformanceTypeS.Fields(1).Name = "Code" : PerformanceTypeS.Fields(1).Type = 130 : PerformanceTypeS.Fields(1).Len = 10
        PerformanceTypeS.Fields(2).Name = "Description" : PerformanceTypeS.Fields(2).Type = 130 : PerformanceTypeS.Fields(2).Len = 50

        PerformanceTypeS.Fields(3).Name = "Color" : PerformanceTypeS.Fields(3).Type = 130 : PerformanceTypeS.Fields(3).Len = 2
        PerformanceTypeS.Fields(4).Name = "Income" : PerformanceTypeS.Fields(4).Type = 130 : PerformanceTypeS.Fields(4).Len = 10
        PerformanceTypeS.Fields(5).Name = "VatCode" : PerformanceTypeS.Fields(5).Type = 130 : PerformanceTypeS.Fields(5).Len = 4
        PerformanceTypeS.Fields(6).Name = "Unit" : PerformanceTypeS.Fields(6).Type = 130 : PerformanceTypeS.Fields(6).Len = 10
        PerformanceTypeS.Fields(7).Name = "AmountPerUnit" : PerformanceTypeS.Fields(7).Type = 5
        PerformanceTypeS.Fields(8).Name = "Expense" : PerformanceTypeS.Fields(8).Type = 130 : PerformanceTypeS.Fields(8).Len = 1

        PerformanceTypeS.Indexes(0).Name = "PrimaryKey" : PerformanceTypeS.Indexes(0).Fields(0).Name = "Nr" : PerformanceTypeS.Indexes(0).PrimaryKey = True
        PerformanceTypeS.SetDefault = False

        ' Project Links
        ReDim ProjectLink.Fields(3) : ReDim ProjectLink.Indexes(0) : ReDim ProjectLink.Indexes(0).Fields(0)
        ' The last definition, number 30 in both lists; a table added after it needs a new
        ' variable, a block here and a matching case in both CreateTable and GetTableNames.
        ProjectLink.Name = "ProjectLink"

        ' EmpNr is an integer column; LinkDatabase and LinkPath are both text of length 100.
        ProjectLink.Fields(0).Name = "Nr" : ProjectLink.Fields(0).Type = 3 : ProjectLink.Fields(0).AutoInc = True
        ProjectLink.Fields(1).Name = "EmpNr" : ProjectLink.Fields(1).Type = 3
        ProjectLink.Fields(2).Name = "LinkDatabase" : ProjectLink.Fields(2).Type = 130 : ProjectLink.Fields(2).Len = 100
        ProjectLink.Fields(3).Name = "LinkPath" : ProjectLink.Fields(3).Type = 130 : ProjectLink.Fields(3).Len = 100

        ProjectLink.Indexes(0).Name = "PrimaryKey" : ProjectLink.Indexes(0).Fields(0).Name = "Nr" : ProjectLink.Indexes(0).PrimaryKey = True
        ProjectLink.SetDefault = False

    End Sub

#End Region

#Region " CreateTable "
    ''' <summary>
    ''' nWhat selects the database and is passed straight through; nWhatTable picks the definition,
    ''' numbered as in GetTableNames. The result is False when nWhat is 0, when nWhatTable has no
    ''' case, when one of the table's CREATE statements fails, or when the BLLDF call raises,
    ''' since the resumed error leaves nRet at its default.
    ''' </summary>
    Public Function CreateTable(ByVal nWhat As Integer, ByVal nWhatTable As Integer) As Boolean
        On Error Resume Next

        Dim nRet As Boolean

        If (nWhat = 0) Then
            'Do not create any table in default db
        Else
            ' The numbers here must match GetTableNames one for one: a check function looks a
            ' table up under GetTableNames(n, i) and builds it with CreateTable(n, i), so
            ' renumbering only one list would check one table's name and then build a different
            ' table's definition.
            Select Case nWhatTable
            '############## MAIN Tables ########
                Case 1
                    nRet = BLLDF.CreateTable(nWhat, MainMeeting)
                Case 2
                    nRet = BLLDF.CreateTable(nWhat, MainOI)
                Case 3
                    nRet = BLLDF.CreateTable(nWhat, MainResult)

                    '###################################
                    ' COMPANY tables
                Case 4
                    nRet = BLLDF.CreateTable(nWhat, Employee)
                Case 5
                    nRet = BLLDF.CreateTable(nWhat, MeetingType)
                Case 6
                    nRet = BLLDF.CreateTable(nWhat, Category)
                Case 7
                    nRet = BLLDF.CreateTable(nWhat, Phase)
                ' These single-line cases behave exactly like the two-line ones around them; each
                ' case makes exactly one BLLDF call.
                Case 8 : nRet = BLLDF.CreateTable(nWhat, OpenItem)
                Case 9 : nRet = BLLDF.CreateTable(nWhat, CTF)
                Case 10 : nRet = BLLDF.CreateTable(nWhat, Activities)
                Case 11
                    nRet = BLLDF.CreateTable(nWhat, Documents)
                Case 12
                    nRet = BLLDF.CreateTable(nWhat, Meeting)
                Case 13
                    nRet = BLLDF.CreateTable(nWhat, Result)
                Case 14
                    nRet = BLLDF.CreateTable(nWhat, Participant)
                Case 15
                    nRet = BLLDF.CreateTable(nWhat, Invitation)
                Case 16
                    nRet = BLLDF.CreateTable(nWhat, MStructure)
                Case 17
                    nRet = BLLDF.CreateTable(nWhat, Task)
                Case 18
                    nRet = BLLDF.CreateTable(nWhat, ResultOI)
                Case 19
                    nRet = BLLDF.CreateTable(nWhat, MDetails)

                Case 20
                    nRet = BLLDF.CreateTable(nWhat, MainTask)
                Case 21
                    nRet = BLLDF.CreateTable(nWhat, Protocol)
                Case 22
                    nRet = BLLDF.CreateTable(nWhat, TestProcess)
                Case 23
                    nRet = BLLDF.CreateTable(nWhat, MainTestProcess)
                Case 24
                    nRet = BLLDF.CreateTable(nWhat, MVersion)
                Case 25
                    nRet = BLLDF.CreateTable(nWhat, StatusDefinition)
                Case 26
                    nRet = BLLDF.CreateTable(nWhat, MainCostControl)
                Case 27
                    nRet = BLLDF.CreateTable(nWhat, CostControl)
                Case 28
                    nRet = BLLDF.CreateTable(nWhat, MainCostControl2)
                Case 29
                    nRet = BLLDF.CreateTable(nWhat, PerformanceTypeS)
                Case 30
                    ' A number outside 1 to 30 matches no case, so nRet keeps its default of False
                    ' and BLLDF is not called.
                    nRet = BLLDF.CreateTable(nWhat, ProjectLink)

            End Select
        End If

        Return nRet
    End Function

    ''' <summary>
    ''' Maps a database selector and a table number to the stored name LoadTableDefinition gives
    ''' that table. Only nWhatMDB 1 has names; 0, any other selector and any table number outside 1
    ''' to 30 all return the empty starting value. Example: GetTableNames(1, 4) returns "Employees",
    ''' the Name of the Employee definition, and GetTableNames(1, 31) returns an empty string.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        Dim sTableName As String = ""
        On Error Resume Next

        Select Case nWhatMDB
            Case 0
                'No tables in default
            Case 1
                Select Case nWhatTable
                    Case 1 : sTableName = "MainMeeting"
                    Case 2 : sTableName = "MainOI"
                    Case 3 : sTableName = "MainResult"

                    Case 4 : sTableName = "Employees"
                    Case 5 : sTableName = "Meeting Type"
                    Case 6 : sTableName = "Category"
                    Case 7 : sTableName = "Phase"
                    Case 8 : sTableName = "Open Item"
                    Case 9 : sTableName = "CTF"
                    Case 10 : sTableName = "Activities"
                    Case 11 : sTableName = "Documents"
                    Case 12 : sTableName = "Meeting"
                    Case 13 : sTableName = "Result"
                    Case 14 : sTableName = "Participant"
                    Case 15 : sTableName = "Invitation"
                    Case 16 : sTableName = "MStructure"
                    Case 17 : sTableName = "Task"
                    Case 18 : sTableName = "ResultOI"
                    Case 19 : sTableName = "MDetails"
                    Case 20 : sTableName = "MainTask"
                    Case 21 : sTableName = "Protocol"
                    Case 22 : sTableName = "TestProcess"
                    Case 23 : sTableName = "MainTestProcess"
                    Case 24 : sTableName = "MVersion"
                    Case 25 : sTableName = "StatusDefinition"
                    Case 26 : sTableName = "MainCostControl"
                    Case 27 : sTableName = "CostControl"
                    Case 28 : sTableName = "MainCostControl2"
                    Case 29 : sTableName = "PerformanceTypeS"
                    Case 30 : sTableName = "ProjectLink"

                    ' Restates the empty starting value, so numbers beyond 30 under selector 1
                    ' also return an empty name.
                    Case Else : sTableName = ""
                End Select
        End Select

        Return sTableName
    End Function

#End Region

#Region " Check Tables "
    ''' <summary>
    ''' Reloads every definition, then checks table numbers 1 to nTables against database 0 and
    ''' stops at the first failed creation. Because 0 is passed to both GetTableNames and
    ''' CreateTable, the name checked is the empty string and CreateTable returns False without
    ''' calling BLLDF, so the result is True only if TableExists reports every one of those checks
    ''' as present. With nTables 0 or below the loop does not run and the result is True.
    ''' </summary>
    Public Function CheckMainTables(ByVal nTables As Integer) As Boolean
        On Error Resume Next
        Dim i As Integer

        'Load table definition
        LoadTableDefinition()

        ' bRet starts True, so it can only become False through a CreateTable call for a table
        ' reported missing.
        Dim bRet As Boolean = True
        For i = 1 To nTables
            If (Not BLLDF.TableExists(0, GetTableNames(0, i))) Then
                bRet = CreateTable(0, i)
                CheckMainTables = True
            End If
            ' Exiting here leaves higher-numbered tables unchecked and uncreated in this call; the
            ' next call starts again at 1.
            If (Not bRet) Then Exit For
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' Same walk as CheckMainTables, but against database 1, where GetTableNames and CreateTable
    ''' both have entries for numbers 1 to 30. For example, with nTables 30 and only "Phase"
    ''' missing, number 7 is created and the loop carries on to 30; if that creation fails the loop
    ''' stops at 7 and returns False.
    ''' </summary>
    Public Function CheckCompanyTables(ByVal nTables As Integer) As Boolean
        On Error Resume Next
        Dim i As Integer

        'Load table definition
        LoadTableDefinition()

        Dim bRet As Boolean = True
        ' nTables above 30 reaches numbers with no name and no definition: for i = 31 the
        ' looked-up name is empty, and if TableExists reports it missing, CreateTable returns
        ' False and the loop ends with False.
        For i = 1 To nTables
            If (Not BLLDF.TableExists(1, GetTableNames(1, i))) Then
                ' CreateTable uses the definitions just reloaded by LoadTableDefinition, which is
                ' why the reload above must come before this loop.
                bRet = CreateTable(1, i)
                CheckCompanyTables = True
            End If
            If (Not bRet) Then Exit For
        Next

        ' Runs after the loop whether or not a creation failed, and nothing it does changes bRet,
        ' so it has no effect on this function's result.
        BLLDF.CheckOpenFormsTable()
        Return bRet
    End Function

#End Region

End Module
