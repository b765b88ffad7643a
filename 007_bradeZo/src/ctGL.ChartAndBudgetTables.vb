' Builds in-memory table definitions, one Private Sub per table, each writing into a same-named
' member of ctGL. Each definition gets a table name, a list of fields with a type code and, for
' adWChar text, a length, a list of indexes that refer to those fields by name, and, when the
' table has adBoolean fields, a BitDefault list naming them. Every method works in the same order:
' size the arrays with ReDim, fill the fields slot by slot, describe the indexes, then set
' SetDefault to False. The methods share no state with each other, so they can run in any order.
' Any exception inside one is caught by an empty Catch and goes no further.
Imports melraNo

Partial Public Class ctGL

    ''' <summary>
    ''' Describes CostSharing with nine fields and two indexes. The auto-incremented Nr is the
    ''' primary key, and a second index on CodeNrLink gives an ordered path by that link value.
    ''' </summary>
    Private Sub MakeCostSharing()

        Try


            ' ReDim takes upper bounds, so Fields(8) makes nine slots numbered 0 to 8 and
            ' Indexes(1) makes two. Without Preserve any earlier content is discarded, so calling
            ' the method again rebuilds the definition from nothing.
            ReDim CostSharing.Fields(8)
            ReDim CostSharing.Indexes(1)

            ' Each index's own Fields array can be sized only after Indexes exists. Running ReDim
            ' on Indexes afterwards would drop these nested arrays again, so this order has to
            ' stay.
            ReDim CostSharing.Indexes(0).Fields(0)
            ReDim CostSharing.Indexes(1).Fields(0)

            CostSharing.Name = "CostSharing"
            CostSharing.Fields(0).Name = "Nr"
            CostSharing.Fields(0).Type = 3
            ' AuotoInc is set only on the key column. CodeNr and CodeNrLink share its type code
            ' but get their values from whoever writes the row.
            CostSharing.Fields(0).AuotoInc = True

            CostSharing.Fields(1).Name = "CodeNr"
            CostSharing.Fields(1).Type = 3
            CostSharing.Fields(2).Name = "CodeNrLink"
            CostSharing.Fields(2).Type = 3

            CostSharing.Fields(3).Name = "Percent"
            CostSharing.Fields(3).Type = 5

            CostSharing.Fields(4).Name = "Remarks"
            ' Text fields pair adWChar with a Len, here 150 characters for Remarks.
            CostSharing.Fields(4).Type = adWChar
            CostSharing.Fields(4).Len = 150

            ' Most tables in this file end with these four audit columns: Date Entered, Entered
            ' By, Date Updated and Updated By. The two user columns are 10 characters wide in
            ' every case.
            CostSharing.Fields(5).Name = "Date Entered"
            CostSharing.Fields(5).Type = 7
            CostSharing.Fields(6).Name = "Entered By"
            CostSharing.Fields(6).Type = adWChar
            CostSharing.Fields(6).Len = 10
            CostSharing.Fields(7).Name = "Date Updated"
            CostSharing.Fields(7).Type = 7
            CostSharing.Fields(8).Name = "Updated By"
            CostSharing.Fields(8).Type = adWChar
            CostSharing.Fields(8).Len = 10

            CostSharing.Indexes(0).Name = "PrimaryKey"
            ' Index fields are linked by name only, so each string must match a Name assigned
            ' above exactly. A misspelt name here is not checked by this code.
            CostSharing.Indexes(0).Fields(0).Name = "Nr"
            CostSharing.Indexes(0).PrimaryKey = True
            CostSharing.Indexes(1).Name = "CodeNrKey"
            CostSharing.Indexes(1).Fields(0).Name = "CodeNrLink"
            CostSharing.Indexes(1).PrimaryKey = False
            ' SetDefault is False in every method in this file.
            CostSharing.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes Report Names with 14 fields, three indexes and two boolean defaults. The primary
    ''' key spans Module, Report and Key, so one Module and Report pair can hold several rows, told
    ''' apart by the auto-incremented Key.
    ''' </summary>
    Private Sub MakeReportNames()

        Try

            ' Fields(13) gives 14 slots. Indexes(0).Fields(2) gives the three slots of the
            ' composite primary key, while the other two indexes get one slot each.
            ReDim ReportNames.Fields(13)
            ReDim ReportNames.Indexes(2)
            ReDim ReportNames.Indexes(0).Fields(2)
            ReDim ReportNames.Indexes(1).Fields(0)
            ReDim ReportNames.Indexes(2).Fields(0)
            ' BitDefault needs one slot per adBoolean field. Default and UseSelectedPrinter make
            ' two, hence upper bound 1. If a boolean field is added without raising this bound,
            ' its BitDefault assignment goes out of range and the empty Catch ends the method,
            ' leaving every later field and index unset.
            ReDim ReportNames.BitDefault(1)
            ReportNames.Name = "Report Names"

            ReportNames.Fields(0).Name = "Module"
            ReportNames.Fields(0).Type = 2
            ReportNames.Fields(1).Name = "Report"
            ReportNames.Fields(1).Type = 2
            ReportNames.Fields(2).Name = "Key"
            ReportNames.Fields(2).Type = 3
            ReportNames.Fields(2).AuotoInc = True
            ReportNames.Fields(3).Name = "Name"
            ReportNames.Fields(3).Type = adWChar
            ReportNames.Fields(3).Len = 30
            ReportNames.Fields(4).Name = "Path"
            ReportNames.Fields(4).Type = adWChar
            ReportNames.Fields(4).Len = 250
            ReportNames.Fields(5).Name = "Filename"
            ReportNames.Fields(5).Type = adWChar
            ReportNames.Fields(5).Len = 150
            ReportNames.Fields(6).Name = "Remarks"
            ReportNames.Fields(6).Type = adWChar
            ReportNames.Fields(6).Len = 50
            ReportNames.Fields(7).Name = "Default"
            ReportNames.Fields(7).Type = adBoolean
            ' Each BitDefault entry repeats the Name of the boolean field just assigned, so
            ' renaming such a field means changing both strings.
            ReportNames.BitDefault(0) = "Default"
            ReportNames.Fields(8).Name = "Copies"
            ReportNames.Fields(8).Type = 2
            ReportNames.Fields(9).Name = "UseSelectedPrinter"
            ReportNames.Fields(9).Type = adBoolean
            ReportNames.BitDefault(1) = "UseSelectedPrinter"
            ReportNames.Fields(10).Name = "Date Entered"
            ReportNames.Fields(10).Type = 7
            ReportNames.Fields(11).Name = "Entered By"
            ReportNames.Fields(11).Type = adWChar
            ReportNames.Fields(11).Len = 10
            ReportNames.Fields(12).Name = "Date Updated"
            ReportNames.Fields(12).Type = 7
            ReportNames.Fields(13).Name = "Updated By"
            ReportNames.Fields(13).Type = adWChar
            ReportNames.Fields(13).Len = 10

            ' The primary key lists Module, Report and Key in the same order as the first three
            ' fields.
            ReportNames.Indexes(0).Name = "PrimaryKey"
            ReportNames.Indexes(0).Fields(0).Name = "Module"
            ReportNames.Indexes(0).Fields(1).Name = "Report"
            ReportNames.Indexes(0).Fields(2).Name = "Key"
            ReportNames.Indexes(0).PrimaryKey = True
            ' NameKey and FilenameKey are single-column indexes on the 30-character Name and the
            ' 150-character Filename text fields.
            ReportNames.Indexes(1).Name = "NameKey"
            ReportNames.Indexes(1).Fields(0).Name = "Name"
            ReportNames.Indexes(1).PrimaryKey = False
            ReportNames.Indexes(2).Name = "FilenameKey"
            ReportNames.Indexes(2).Fields(0).Name = "Filename"
            ReportNames.Indexes(2).PrimaryKey = False

            ReportNames.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes VAT_ID_swiss with ten fields and two boolean defaults. Indexes is never sized
    ''' here, so this definition carries no index at all.
    ''' </summary>
    Private Sub MakeVAT_ID_swiss()

        Try

            ReDim VAT_ID_swiss.Fields(9)
            ReDim VAT_ID_swiss.BitDefault(1)
            VAT_ID_swiss.Name = "VAT_ID_swiss"
            VAT_ID_swiss.Fields(0).Name = "Nr"
            VAT_ID_swiss.Fields(0).Type = 3
            VAT_ID_swiss.Fields(0).AuotoInc = True
            VAT_ID_swiss.Fields(1).Name = "VAT_ID"
            VAT_ID_swiss.Fields(1).Type = adWChar
            ' VAT_ID and VAT_Code are both six characters wide. VAT_IDLinks at field 4 allows 100
            ' characters.
            VAT_ID_swiss.Fields(1).Len = 6
            VAT_ID_swiss.Fields(2).Name = "VAT_Code"
            VAT_ID_swiss.Fields(2).Type = adWChar
            VAT_ID_swiss.Fields(2).Len = 6
            VAT_ID_swiss.Fields(3).Name = "VAT_Base"
            VAT_ID_swiss.Fields(3).Type = adBoolean
            ' BitDefault slot 0 names field 3 and slot 1 names field 5, keeping the same order as
            ' the boolean fields in the list.
            VAT_ID_swiss.BitDefault(0) = "VAT_Base"

            VAT_ID_swiss.Fields(4).Name = "VAT_IDLinks"
            VAT_ID_swiss.Fields(4).Type = adWChar
            VAT_ID_swiss.Fields(4).Len = 100

            VAT_ID_swiss.Fields(5).Name = "VATIDCalculatedFix"
            VAT_ID_swiss.Fields(5).Type = adBoolean
            VAT_ID_swiss.BitDefault(1) = "VATIDCalculatedFix"
            VAT_ID_swiss.Fields(6).Name = "Date Entered"
            VAT_ID_swiss.Fields(6).Type = 7
            VAT_ID_swiss.Fields(7).Name = "Entered By"
            VAT_ID_swiss.Fields(7).Type = adWChar
            VAT_ID_swiss.Fields(7).Len = 10
            VAT_ID_swiss.Fields(8).Name = "Date Updated"
            VAT_ID_swiss.Fields(8).Type = 7
            VAT_ID_swiss.Fields(9).Name = "Updated By"
            VAT_ID_swiss.Fields(9).Type = adWChar
            VAT_ID_swiss.Fields(9).Len = 10
            VAT_ID_swiss.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes Chart of Accounts, the largest definition here: 37 fields with upper bound 36, two
    ''' indexes and 13 boolean defaults.
    ''' </summary>
    Private Sub MakeChartofAccounts()

        Try

            ReDim ChartofAccounts.Fields(36)
            ReDim ChartofAccounts.Indexes(1)
            ReDim ChartofAccounts.Indexes(0).Fields(0)
            ReDim ChartofAccounts.Indexes(1).Fields(0)
            ' Thirteen adBoolean fields need slots 0 to 12, in field order. They are Vat Group
            ' Flag, Depr Group Flag, Locked, Allow FC, CC Needed, CC Fixed, CC Not Allowed, CO
            ' Needed, CO Fixed, CO Not Allowed, Skip Flag, Productive and preCC.
            ReDim ChartofAccounts.BitDefault(12)
            ChartofAccounts.Name = "Chart of Accounts"
            ChartofAccounts.Fields(0).Name = "Nr"
            ChartofAccounts.Fields(0).Type = 3
            ChartofAccounts.Fields(0).AuotoInc = True
            ChartofAccounts.Fields(1).Name = "Code"
            ChartofAccounts.Fields(1).Type = adWChar
            ' Code is 10 characters and carries the CodeKey index. Depr Account, Sett Account,
            ' Default Group, Cost Center and Cost Object further down use the same width of 10.
            ChartofAccounts.Fields(1).Len = 10
            ChartofAccounts.Fields(2).Name = "Description"
            ChartofAccounts.Fields(2).Type = adWChar
            ChartofAccounts.Fields(2).Len = 30
            ChartofAccounts.Fields(3).Name = "Category"
            ChartofAccounts.Fields(3).Type = 3
            ChartofAccounts.Fields(4).Name = "Kind"
            ChartofAccounts.Fields(4).Type = 3
            ChartofAccounts.Fields(5).Name = "Class"
            ChartofAccounts.Fields(5).Type = adWChar
            ChartofAccounts.Fields(5).Len = 10
            ChartofAccounts.Fields(6).Name = "Group"
            ChartofAccounts.Fields(6).Type = adWChar
            ChartofAccounts.Fields(6).Len = 10
            ChartofAccounts.Fields(7).Name = "Subgroup"
            ChartofAccounts.Fields(7).Type = adWChar
            ChartofAccounts.Fields(7).Len = 10
            ChartofAccounts.Fields(8).Name = "Vat Group Flag"
            ChartofAccounts.Fields(8).Type = adBoolean
            ChartofAccounts.BitDefault(0) = "Vat Group Flag"
            ChartofAccounts.Fields(9).Name = "Depr Group Flag"
            ChartofAccounts.Fields(9).Type = adBoolean
            ChartofAccounts.BitDefault(1) = "Depr Group Flag"
            ChartofAccounts.Fields(10).Name = "Type"
            ChartofAccounts.Fields(10).Type = 3

            ChartofAccounts.Fields(11).Name = "VatCat"
            ChartofAccounts.Fields(11).Type = adWChar
            ChartofAccounts.Fields(11).Len = 4

            ChartofAccounts.Fields(12).Name = "Locked"
            ChartofAccounts.Fields(12).Type = adBoolean

            ' Locked takes BitDefault slot 2 even though it is field 12, because the slot number
            ' counts boolean fields only.
            ChartofAccounts.BitDefault(2) = "Locked"

            ChartofAccounts.Fields(13).Name = "Depr Account"
            ChartofAccounts.Fields(13).Type = adWChar
            ChartofAccounts.Fields(13).Len = 10

            ChartofAccounts.Fields(14).Name = "Depr"
            ChartofAccounts.Fields(14).Type = 5

            ChartofAccounts.Fields(15).Name = "Comment 1"
            ChartofAccounts.Fields(15).Type = adWChar
            ChartofAccounts.Fields(15).Len = 100

            ChartofAccounts.Fields(16).Name = "Comment 2"
            ChartofAccounts.Fields(16).Type = adWChar
            ChartofAccounts.Fields(16).Len = 100

            ChartofAccounts.Fields(17).Name = "Allow FC"
            ChartofAccounts.Fields(17).Type = adBoolean
            ChartofAccounts.BitDefault(3) = "Allow FC"
            ChartofAccounts.Fields(18).Name = "FC Code"
            ChartofAccounts.Fields(18).Type = adWChar
            ' FC Code is three characters wide, the same width as CurExchCode in MLF010 and
            ' GroupCode in BookingGroups.
            ChartofAccounts.Fields(18).Len = 3
            ChartofAccounts.Fields(19).Name = "Default Group"
            ChartofAccounts.Fields(19).Type = adWChar
            ChartofAccounts.Fields(19).Len = 10
            ChartofAccounts.Fields(20).Name = "Sett Account"
            ChartofAccounts.Fields(20).Type = adWChar
            ChartofAccounts.Fields(20).Len = 10
            ChartofAccounts.Fields(21).Name = "Cost Center"
            ChartofAccounts.Fields(21).Type = adWChar
            ChartofAccounts.Fields(21).Len = 10
            ' CC Needed, CC Fixed and CC Not Allowed follow the Cost Center text field, and the CO
            ' trio repeats the pattern after Cost Object. Together the six flags fill BitDefault
            ' slots 4 to 9.
            ChartofAccounts.Fields(22).Name = "CC Needed"
            ChartofAccounts.Fields(22).Type = adBoolean
            ChartofAccounts.BitDefault(4) = "CC Needed"
            ChartofAccounts.Fields(23).Name = "CC Fixed"
            ChartofAccounts.Fields(23).Type = adBoolean
            ChartofAccounts.BitDefault(5) = "CC Fixed"
            ChartofAccounts.Fields(24).Name = "CC Not Allowed"
            ChartofAccounts.Fields(24).Type = adBoolean
            ChartofAccounts.BitDefault(6) = "CC Not Allowed"
            ChartofAccounts.Fields(25).Name = "Cost Object"
            ChartofAccounts.Fields(25).Type = adWChar
            ChartofAccounts.Fields(25).Len = 10
            ChartofAccounts.Fields(26).Name = "CO Needed"
            ChartofAccounts.Fields(26).Type = adBoolean
            ChartofAccounts.BitDefault(7) = "CO Needed"
            ChartofAccounts.Fields(27).Name = "CO Fixed"
            ChartofAccounts.Fields(27).Type = adBoolean
            ChartofAccounts.BitDefault(8) = "CO Fixed"
            ChartofAccounts.Fields(28).Name = "CO Not Allowed"
            ChartofAccounts.Fields(28).Type = adBoolean
            ChartofAccounts.BitDefault(9) = "CO Not Allowed"
            ChartofAccounts.Fields(29).Name = "Skip Flag"
            ChartofAccounts.Fields(29).Type = adBoolean
            ChartofAccounts.BitDefault(10) = "Skip Flag"
            ChartofAccounts.Fields(30).Name = "Productive"
            ChartofAccounts.Fields(30).Type = adBoolean
            ChartofAccounts.BitDefault(11) = "Productive"

            ChartofAccounts.Fields(31).Name = "BAB Code"
            ChartofAccounts.Fields(31).Type = 3

            ChartofAccounts.Fields(32).Name = "Date Entered"
            ChartofAccounts.Fields(32).Type = 7
            ChartofAccounts.Fields(33).Name = "Entered By"
            ChartofAccounts.Fields(33).Type = adWChar
            ChartofAccounts.Fields(33).Len = 10
            ChartofAccounts.Fields(34).Name = "Date Updated"
            ChartofAccounts.Fields(34).Type = 7
            ChartofAccounts.Fields(35).Name = "Updated By"
            ChartofAccounts.Fields(35).Type = adWChar
            ChartofAccounts.Fields(35).Len = 10

            ' preCC comes after the audit columns as field 36, the last one, and its BitDefault
            ' slot 12 is also the last. Inserting a field earlier in the list would shift every
            ' later field number, so the ReDim bound and the numbering must change together.
            ChartofAccounts.Fields(36).Name = "preCC"
            ChartofAccounts.Fields(36).Type = adBoolean
            ChartofAccounts.BitDefault(12) = "preCC"

            ' Nr is the auto-incremented primary key. CodeKey on Code gives a second ordered path.
            ChartofAccounts.Indexes(0).Name = "PrimaryKey"
            ChartofAccounts.Indexes(0).Fields(0).Name = "Nr"
            ChartofAccounts.Indexes(0).PrimaryKey = True
            ChartofAccounts.Indexes(1).Name = "CodeKey"
            ChartofAccounts.Indexes(1).Fields(0).Name = "Code"
            ChartofAccounts.Indexes(1).PrimaryKey = False

            ChartofAccounts.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes Chart Categories with seven fields and one index on Nr. Unlike most keys in this
    ''' file, Nr is not marked AuotoInc, so its value has to come from the writer.
    ''' </summary>
    Private Sub MakeChartCategories()

        Try

            ReDim ChartCategories.Fields(6)
            ' A single index is sized and no BitDefault is needed, since this table has no
            ' adBoolean field.
            ReDim ChartCategories.Indexes(0)
            ReDim ChartCategories.Indexes(0).Fields(0)
            ChartCategories.Name = "Chart Categories"
            ChartCategories.Fields(0).Name = "Nr"
            ChartCategories.Fields(0).Type = 3
            ChartCategories.Fields(1).Name = "Code"
            ChartCategories.Fields(1).Type = adWChar
            ChartCategories.Fields(1).Len = 10
            ChartCategories.Fields(2).Name = "Description"
            ChartCategories.Fields(2).Type = adWChar
            ChartCategories.Fields(2).Len = 30
            ChartCategories.Fields(3).Name = "Date Entered"
            ChartCategories.Fields(3).Type = 7
            ChartCategories.Fields(4).Name = "Entered By"
            ChartCategories.Fields(4).Type = adWChar
            ChartCategories.Fields(4).Len = 10
            ChartCategories.Fields(5).Name = "Date Updated"
            ChartCategories.Fields(5).Type = 7
            ChartCategories.Fields(6).Name = "Updated By"
            ChartCategories.Fields(6).Type = adWChar
            ChartCategories.Fields(6).Len = 10

            ChartCategories.Indexes(0).Name = "PrimaryKey"
            ChartCategories.Indexes(0).Fields(0).Name = "Nr"
            ChartCategories.Indexes(0).PrimaryKey = True

            ChartCategories.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes MLB003 with three fields and no audit columns. A two-column primary key allows one
    ''' row per pair of UserPModNr and UserPNr.
    ''' </summary>
    Private Sub MakeMLB003()

        Try

            ReDim MLB003.Fields(2)
            ReDim MLB003.Indexes(1)
            ' Fields(1) gives the two slots of the composite key, while the second index gets one
            ' slot.
            ReDim MLB003.Indexes(0).Fields(1)
            ReDim MLB003.Indexes(1).Fields(0)
            MLB003.Name = "MLB003"
            MLB003.Fields(0).Name = "UserPNr"
            MLB003.Fields(0).Type = 3

            MLB003.Fields(1).Name = "UserPModNr"
            ' UserPModNr and UserPAccess share type code 2, which differs from UserPNr's type code
            ' 3.
            MLB003.Fields(1).Type = 2

            MLB003.Fields(2).Name = "UserPAccess"
            MLB003.Fields(2).Type = 2

            MLB003.Indexes(0).Name = "PrimaryKey"
            ' The key starts with UserPModNr, so it alone does not order rows by UserPNr.
            ' UserPNrKey covers that lookup with UserPNr as its only column.
            MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
            MLB003.Indexes(0).Fields(1).Name = "UserPNr"
            MLB003.Indexes(0).PrimaryKey = True
            MLB003.Indexes(1).Name = "UserPNrKey"
            MLB003.Indexes(1).Fields(0).Name = "UserPNr"
            MLB003.Indexes(1).PrimaryKey = False

            MLB003.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes MLB002 with three fields and no audit columns. The auto-incremented UserNr is the
    ''' primary key, and a second index sits on the 20-character UserName.
    ''' </summary>
    Private Sub MakeMLB002()

        Try

            ReDim MLB002.Fields(2)
            ReDim MLB002.Indexes(1)
            ReDim MLB002.Indexes(0).Fields(0)
            ReDim MLB002.Indexes(1).Fields(0)
            MLB002.Name = "MLB002"
            MLB002.Fields(0).Name = "UserNr"
            MLB002.Fields(0).Type = 3
            MLB002.Fields(0).AuotoInc = True

            MLB002.Fields(1).Name = "UserName"
            MLB002.Fields(1).Type = adWChar
            MLB002.Fields(1).Len = 20

            MLB002.Fields(2).Name = "UserPaswr"
            MLB002.Fields(2).Type = adWChar
            MLB002.Fields(2).Len = 10

            ' This primary key is named UserNrKey rather than PrimaryKey. It is marked as primary
            ' only through its PrimaryKey flag.
            MLB002.Indexes(0).Name = "UserNrKey"
            MLB002.Indexes(0).Fields(0).Name = "UserNr"
            MLB002.Indexes(0).PrimaryKey = True

            MLB002.Indexes(1).Name = "UserNameKey"
            MLB002.Indexes(1).Fields(0).Name = "UserName"
            MLB002.Indexes(1).PrimaryKey = False

            MLB002.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes Budget with seven fields and no auto-increment column. Rows are identified by
    ''' account and period together.
    ''' </summary>
    Private Sub MakeBudget()

        Try

            ReDim Budget.Fields(6)
            ReDim Budget.Indexes(0)
            ReDim Budget.Indexes(0).Fields(1)
            Budget.Name = "Budget"
            Budget.Fields(0).Name = "BudgetAcctNum"
            Budget.Fields(0).Type = adWChar
            ' BudgetAcctNum is 10 characters, the same width as Code in Chart of Accounts, so any
            ' code held there fits.
            Budget.Fields(0).Len = 10
            Budget.Fields(1).Name = "BudgetPeriod"
            Budget.Fields(1).Type = 7
            Budget.Fields(2).Name = "BudgetAmount"
            Budget.Fields(2).Type = 5
            Budget.Fields(3).Name = "Date Entered"
            Budget.Fields(3).Type = 7
            Budget.Fields(4).Name = "Entered By"
            Budget.Fields(4).Type = adWChar
            Budget.Fields(4).Len = 10
            Budget.Fields(5).Name = "Date Updated"
            Budget.Fields(5).Type = 7
            Budget.Fields(6).Name = "Updated By"
            Budget.Fields(6).Type = adWChar
            Budget.Fields(6).Len = 10

            ' With BudgetAcctNum and BudgetPeriod as the composite key, each account has at most
            ' one row per period value. A second amount for the same pair would collide on the
            ' key.
            Budget.Indexes(0).Name = "PrimaryKey"
            Budget.Indexes(0).Fields(0).Name = "BudgetAcctNum"
            Budget.Indexes(0).Fields(1).Name = "BudgetPeriod"
            Budget.Indexes(0).PrimaryKey = True

            Budget.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes MLF010 with ten fields, three indexes and one boolean default. The
    ''' auto-incremented Nr is the primary key.
    ''' </summary>
    Private Sub MakeMLF010()

        Try

            ReDim MLF010.Fields(9)
            ReDim MLF010.Indexes(2)
            ReDim MLF010.Indexes(0).Fields(0)
            ' Both secondary indexes get three slots, for the group, the code and the date.
            ReDim MLF010.Indexes(1).Fields(2)
            ReDim MLF010.Indexes(2).Fields(2)
            ReDim MLF010.BitDefault(0)
            MLF010.Name = "MLF010"
            MLF010.Fields(0).Name = "Nr"
            MLF010.Fields(0).Type = 3
            MLF010.Fields(0).AuotoInc = True
            MLF010.Fields(1).Name = "CurExchGrp"
            MLF010.Fields(1).Type = adWChar
            ' CurExchGrp and CurExchCode are both three characters wide.
            MLF010.Fields(1).Len = 3
            MLF010.Fields(2).Name = "CurExchCode"
            MLF010.Fields(2).Type = adWChar
            MLF010.Fields(2).Len = 3
            MLF010.Fields(3).Name = "CurExchDate"
            MLF010.Fields(3).Type = 7
            MLF010.Fields(4).Name = "CurExchRate"
            MLF010.Fields(4).Type = 5
            MLF010.Fields(5).Name = "CurExchActive"
            MLF010.Fields(5).Type = adBoolean
            ' CurExchActive is this table's only adBoolean field, which is why BitDefault was
            ' sized with upper bound 0.
            MLF010.BitDefault(0) = "CurExchActive"
            MLF010.Fields(6).Name = "Date Entered"
            MLF010.Fields(6).Type = 7
            MLF010.Fields(7).Name = "Entered By"
            MLF010.Fields(7).Type = adWChar
            MLF010.Fields(7).Len = 10
            MLF010.Fields(8).Name = "Date Updated"
            MLF010.Fields(8).Type = 7
            MLF010.Fields(9).Name = "Updated By"
            MLF010.Fields(9).Type = adWChar
            MLF010.Fields(9).Len = 10

            MLF010.Indexes(0).Name = "PrimaryKey"
            MLF010.Indexes(0).Fields(0).Name = "Nr"
            MLF010.Indexes(0).PrimaryKey = True
            ' Both secondary indexes hold the same three columns with the date last.
            ' GrpCodeDateKey leads with CurExchGrp and CodeGrpDateKey with CurExchCode, so either
            ' value can start an ordered search that then runs by date.
            MLF010.Indexes(1).Name = "GrpCodeDateKey"
            MLF010.Indexes(1).Fields(0).Name = "CurExchGrp"
            MLF010.Indexes(1).Fields(1).Name = "CurExchCode"
            MLF010.Indexes(1).Fields(2).Name = "CurExchDate"
            MLF010.Indexes(1).PrimaryKey = False
            MLF010.Indexes(2).Name = "CodeGrpDateKey"
            MLF010.Indexes(2).Fields(0).Name = "CurExchCode"
            MLF010.Indexes(2).Fields(1).Name = "CurExchGrp"
            MLF010.Indexes(2).Fields(2).Name = "CurExchDate"
            MLF010.Indexes(2).PrimaryKey = False

            MLF010.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes BookingGroups, keyed on the three-character text GroupCode rather than a number.
    ''' It has one boolean default, CurrencyGroup.
    ''' </summary>
    Private Sub MakeBookingGroups()

        Try

            ReDim BookingGroups.Fields(6)
            ReDim BookingGroups.Indexes(0)
            ReDim BookingGroups.Indexes(0).Fields(0)
            ReDim BookingGroups.BitDefault(0)
            BookingGroups.Name = "BookingGroups"
            BookingGroups.Fields(0).Name = "GroupCode"
            BookingGroups.Fields(0).Type = adWChar
            BookingGroups.Fields(0).Len = 3
            BookingGroups.Fields(1).Name = "GroupText"
            BookingGroups.Fields(1).Type = adWChar
            BookingGroups.Fields(1).Len = 30
            BookingGroups.Fields(2).Name = "CurrencyGroup"
            BookingGroups.Fields(2).Type = adBoolean
            ' BitDefault(0) was sized for exactly this one boolean field.
            BookingGroups.BitDefault(0) = "CurrencyGroup"
            BookingGroups.Fields(3).Name = "Date Entered"
            BookingGroups.Fields(3).Type = 7
            BookingGroups.Fields(4).Name = "Entered By"
            BookingGroups.Fields(4).Type = adWChar
            BookingGroups.Fields(4).Len = 10
            BookingGroups.Fields(5).Name = "Date Updated"
            BookingGroups.Fields(5).Type = 7
            BookingGroups.Fields(6).Name = "Updated By"
            BookingGroups.Fields(6).Type = adWChar
            BookingGroups.Fields(6).Len = 10

            BookingGroups.Indexes(0).Name = "PrimaryKey"
            BookingGroups.Indexes(0).Fields(0).Name = "GroupCode"
            BookingGroups.Indexes(0).PrimaryKey = True

            BookingGroups.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Describes SortDef with ten fields and two indexes. The auto-incremented SRTNum is the
    ''' primary key.
    ''' </summary>
    Private Sub MakeSortDef()

        Try

            ReDim SortDef.Fields(9)
            ReDim SortDef.Indexes(1)
            ReDim SortDef.Indexes(0).Fields(0)
            ReDim SortDef.Indexes(1).Fields(0)
            SortDef.Name = "SortDef"
            SortDef.Fields(0).Name = "SRTNum"
            SortDef.Fields(0).Type = 3
            SortDef.Fields(0).AuotoInc = True
            SortDef.Fields(1).Name = "SRTCode"
            SortDef.Fields(1).Type = adWChar
            ' SRTCode is only two characters wide. SRTName takes up to 50 characters and carries
            ' the SRTNameKey index.
            SortDef.Fields(1).Len = 2
            SortDef.Fields(2).Name = "SRTName"
            SortDef.Fields(2).Type = adWChar
            SortDef.Fields(2).Len = 50
            SortDef.Fields(3).Name = "SRTFields"
            ' SRTFields, SRTOrder and SRTDefinedSQL use adLongVarWChar and, unlike the adWChar
            ' fields, are given no Len.
            SortDef.Fields(3).Type = adLongVarWChar
            SortDef.Fields(4).Name = "SRTOrder"
            SortDef.Fields(4).Type = adLongVarWChar
            SortDef.Fields(5).Name = "SRTDefinedSQL"
            SortDef.Fields(5).Type = adLongVarWChar
            SortDef.Fields(6).Name = "Date Entered"
            SortDef.Fields(6).Type = 7
            SortDef.Fields(7).Name = "Entered By"
            SortDef.Fields(7).Type = adWChar
            SortDef.Fields(7).Len = 10
            SortDef.Fields(8).Name = "Date Updated"
            SortDef.Fields(8).Type = 7
            SortDef.Fields(9).Name = "Updated By"
            SortDef.Fields(9).Type = adWChar
            SortDef.Fields(9).Len = 10


            ' Like MLB002, the primary key is named after its column, SRTNumKey, instead of
            ' PrimaryKey.
            SortDef.Indexes(0).Name = "SRTNumKey"
            SortDef.Indexes(0).Fields(0).Name = "SRTNum"
            SortDef.Indexes(0).PrimaryKey = True
            SortDef.Indexes(1).Name = "SRTNameKey"
            SortDef.Indexes(1).Fields(0).Name = "SRTName"
            SortDef.Indexes(1).PrimaryKey = False

            SortDef.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

End Class
