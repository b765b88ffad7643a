' Describes the tables of a salary database as in-memory definitions and asks a DatabaseFunctionBL
' to create them on request. GetTableNames turns a numeric group and table number into a table
' name. CreateCompanyTable and CreateTempTable take such a name, run the matching private SAL_
' builder, then return the Boolean result of BLLDF.CreateTable. Each builder fills a class-level
' TableType field with column names, ADO type codes, lengths, auto-increment flags and index
' definitions. Those fields are shared state: a builder must run just before CreateTable reads its
' field, and the deleted-period builders reuse the history-transaction fields.
Option Strict Off
Option Explicit On
Imports vallaTro
Imports melraNo.innGlobal

''' <summary>
''' Apart from the table definitions, instance state is set only by the constructor. The definitions
''' are overwritten each time the matching builder runs, so a definition always reflects the most
''' recent build.
''' </summary>
Public Class ctSalary
	''' <summary>
	''' Every CreateTable request from both dispatchers goes through this object. Only the
	''' constructor sets it, so if it is Nothing each create call throws inside the Try and the
	''' dispatcher returns False.
	''' </summary>
	Private BLLDF As DatabaseFunctionBL
  ''' <summary>
  ''' Most of the TableType fields below are filled by exactly one SAL_ builder each and read only
  ''' by the CreateTable call that follows that builder. HTrnxHeader and HTrnxDetails are each
  ''' filled by two builders.
  ''' </summary>
  Private Tariff As TableType
  Private AHV As TableType
  Private ALV As TableType
  Private BVG As TableType
  Private WHT As TableType
  Private CivilStatus As TableType
	Private EmpHistory As TableType
  Private EmpSalary As TableType
	Private EmpChildren As TableType
	Private EmpVacation As TableType
  Private Employee As TableType
  Private GenderCodes As TableType
  Private SalTypes As TableType
  Private SUVACodes As TableType
  Private EmpTypes As TableType
  Private PymtTypes As TableType
  Private ReportNames As TableType
  Private Reports As TableType
  Private KKCodes As TableType
	Private KKTaggeldCodes As TableType
  Private TrnxDetails As TableType
  Private TrnxHeader As TableType
  ''' <summary>
  ''' Shared by SAL_HTrnxDetails and SAL_HTrnxDetailsDeleted. Both rebuild it completely, so its
  ''' Name is "H Transaction Details" or "H Transaction Details DeletedPeriod", whichever was built
  ''' last.
  ''' </summary>
  Private HTrnxDetails As TableType
  ''' <summary>
  ''' Shared by SAL_HTrnxHeader and SAL_HTrnxHeaderDeleted in the same way. Whichever of the two ran
  ''' last decides the name that CreateTable sees.
  ''' </summary>
  Private HTrnxHeader As TableType
  Private AnnualTable As TableType
  Private SummaryDetails As TableType
  Private SummaryHeader As TableType
  Private SalaryInfo As TableType
	Private SalaryHeaders As TableType
	Private BookedPayments As TableType
	Private TaxStatementHeader As TableType
	Private TaxStatementDetails As TableType
	''' <summary>
	''' Filled by SAL_TempSalWiz1. Its table name comes from the sTable argument of CreateTempTable,
	''' not from a constant.
	''' </summary>
	Private TempSalWiz1 As TableType
  Private SalBase As TableType
  Private TaxID As TableType
	Private TaxStatementHeader2 As TableType
	Private TaxStatementDetails2 As TableType
	Private HolidayDetails As TableType
	Private HolidayEmployee As TableType
  Private HolidayType As TableType
  Private Holiday1 As TableType
  Private Holiday2 As TableType
	Private HolidayCal As TableType
  Private HolidayEmpYear As TableType
  Private SalaryPayMessage As TableType
  Private MLCTF As TableType
	
  ''' <summary>
  ''' Database type handed to the constructor and kept unchanged for the life of the instance.
  ''' </summary>
  Private g_nDatabaseType As Short

	''' <summary>
	''' These codes match the ADO DataTypeEnum constants of the same names and are what the builders
	''' store in each column's Type. In the builders, adWChar columns are given a Len, while
	''' adLongVarWChar memo columns are given none.
	''' </summary>
	Private Const adWChar As Integer = 130
  Private Const adDate As Integer = 7
  Private Const adBoolean As Integer = 11
  Private Const adDouble As Integer = 5
  Private Const adSmallInt As Integer = 2
  Private Const adInteger As Integer = 3
  Private Const adLongVarWChar As Integer = 203

  ''' <summary>
  ''' Stores the database type and the DatabaseFunctionBL that every Create method delegates to.
  ''' Neither argument is checked. Under On Error Resume Next, a failing assignment would be skipped
  ''' rather than raised.
  ''' </summary>
  Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
    On Error Resume Next
    g_nDatabaseType = nDatabaseType
    BLLDF = blldf1
  End Sub
#Region "Get Name"
  ''' <summary>
  ''' Maps a group and table number to a table name through nested Select Case. Group 0 knows only
  ''' table 1. Group 1 knows tables 1 to 42, except 32, which has no name. Any other pair gives an
  ''' empty string. For group 1, each non-empty result is also a Case label of CreateCompanyTable.
  ''' For example, GetTableNames(1, 7) gives "Employees Salary", which CreateCompanyTable turns into
  ''' the EmpSalary definition.
  ''' </summary>
  Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
    ' Starting from an empty string means a group number with no Case at the outer level (anything
    ' but 0 or 1) returns an empty string, never Nothing.
    Dim sTableName As String = String.Empty
    Try
      Select Case nWhatMDB
        ' Group 0 names only the Tariff table, which CreateTempTable builds, not
        ' CreateCompanyTable.
        Case 0
          Select Case nWhatTable
            Case 1
              sTableName = "Tariff"
            Case Else
              sTableName = ""
          End Select
        ' In group 1 each string must equal both a Case label in CreateCompanyTable and the Name
        ' its builder sets. A string that matched no label would make CreateCompanyTable fall
        ' through and return False.
        Case 1
          Select Case nWhatTable
            Case 1
              sTableName = "AHV"
            Case 2
              sTableName = "ALV"
            Case 3
              sTableName = "BVG"
            Case 4
              sTableName = "WHT"
            Case 5
              sTableName = "Civil Status"
            Case 6
              sTableName = "Employment History"
            Case 7
              sTableName = "Employees Salary"
            Case 8
              sTableName = "Employees Children"
            Case 9
              sTableName = "Vacation History"
            Case 10
              sTableName = "Employee"
            Case 11
              sTableName = "Gender"
            Case 12
              sTableName = "Salary Types"
            Case 13
              sTableName = "SUVA"
            Case 14
              sTableName = "Employment Types"
            Case 15
              sTableName = "Payment Types"
            Case 16
              sTableName = "Report Names 1"
            Case 17
              sTableName = "Reports"
            Case 18
              sTableName = "KK"
            Case 19
              sTableName = "KK Taggeld"
            Case 20
              sTableName = "Transaction Details"
            Case 21
              sTableName = "Transaction Header"
            Case 22
              sTableName = "H Transaction Details"
            Case 23
              sTableName = "H Transaction Header"
            Case 24
              sTableName = "Annual Table"
            Case 25
              sTableName = "Summary Details"
            Case 26
              sTableName = "Summary Header"
            Case 27
              sTableName = "Salary Info"
            Case 28
              sTableName = "Salary Headers"
            Case 29
              sTableName = "Booked Payments"
            Case 30
              sTableName = "TaxStatement Header"
            Case 31
              sTableName = "TaxStatement Details"
            ' Number 32 has no name in this group, so passing its result to CreateCompanyTable
            ' matches no Case and returns False.
            Case 32
              sTableName = ""
            Case 33
              sTableName = "Salary Base"
            Case 34
              sTableName = "TaxID"
            Case 35
              sTableName = "TaxStatement Header2"
            Case 36
              sTableName = "TaxStatement Details2"
						Case 37
							sTableName = "Holiday_Details"
						Case 38
							sTableName = "Holiday_Employee"
						Case 39
							sTableName = "HolidayType"
            Case 40
              sTableName = "SalaryPayMessage"
            ' Numbers 41 and 42 name the deleted-period copies of the history transaction tables.
            ' Their builders reuse the HTrnxHeader and HTrnxDetails fields.
            Case 41
              sTableName = "H Transaction Header DeletedPeriod"
            Case 42
              sTableName = "H Transaction Details DeletedPeriod"
            ' Numbers above 42, and zero or negative numbers, give an empty string.
            Case Else
              sTableName = ""
          End Select
      End Select
    Catch ex As Exception

    End Try

    Return sTableName
  End Function

#End Region
#Region "Create as temp table"
  ''' <summary>
  ''' Builds one of the working tables named by sOrigname and creates it through BLLDF, returning
  ''' CreateTable's result. Only the TempSalWiz1 and Tariff builders receive sTable. For
  ''' TempSalWiz1, sTable becomes the created table's name: CreateTempTable("TempSalWiz1", "TmpPay")
  ''' defines a table named TmpPay. An unknown sOrigname matches no Case. Like any exception
  ''' swallowed by the empty Catch, it leaves the function at End Function with the default Boolean
  ''' False.
  ''' </summary>
  Public Function CreateTempTable(ByVal sOrigname As String, ByVal sTable As String) As Boolean
    Try
      Select Case sOrigname
        ' The builder must run before CreateTable. It ReDims and fills TempSalWiz1, which
        ' CreateTable then reads. Reversing the two calls would hand over the previous definition,
        ' or an unfilled one.
        Case "TempSalWiz1"
          SAL_TempSalWiz1(sTable)
          Return BLLDF.CreateTable(1, TempSalWiz1)
        ' Tariff is reachable from here only, matching the group-0 name that GetTableNames
        ' returns.
        Case "Tariff"
          SAL_TempTariff(sTable)
          Return BLLDF.CreateTable(1, Tariff)

				' Holiday1 and Holiday2 have fixed names. Their column layouts are those of
				' Holiday_Details and Holiday_Employee respectively.
				Case "Holiday1"
					SAL_Holiday1()
					Return BLLDF.CreateTable(1, Holiday1)
				Case "Holiday2"
					SAL_Holiday2()
					Return BLLDF.CreateTable(1, Holiday2)
				' HolidayCal is defined with five leading columns and 31 day columns; see
				' SAL_HolidayCal for the index arithmetic.
				Case "HolidayCal"
          SAL_HolidayCal()
          CreateTempTable = False
          Return BLLDF.CreateTable(1, HolidayCal)
        ' HolidayEmpYear combines the Holiday_Details columns with EmNum and Name, and its Nr is
        ' not auto-increment.
        Case "HolidayEmpYear"
          SAL_HolidayEmpYear()
          Return BLLDF.CreateTable(1, HolidayEmpYear)
      End Select

    Catch ex As Exception

    End Try
	End Function

  ''' <summary>
  ''' Creates a permanent salary-database table from its display name, the same strings
  ''' GetTableNames returns for group 1. Each Case runs the matching SAL_ builder to refill one
  ''' TableType field, then returns BLLDF.CreateTable(1, field). A name with no Case, such as an
  ''' empty string or different capitalisation, ends at End Function with the default False. So does
  ''' any exception from CreateTable, which the empty Catch swallows.
  ''' </summary>
  Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
    Try
      Select Case sTable
        Case "AHV"
          SAL_AHVCodes()
          Return BLLDF.CreateTable(1, AHV)
        Case "ALV"
          SAL_ALVCodes()
          Return BLLDF.CreateTable(1, ALV)
        Case "BVG"
          SAL_BVGCodes()
          Return BLLDF.CreateTable(1, BVG)
        Case "WHT"
          SAL_WHTCodes()
          Return BLLDF.CreateTable(1, WHT)
        Case "Civil Status"
          SAL_CivilStatus()
          Return BLLDF.CreateTable(1, CivilStatus)
        Case "Employment History"
          SAL_EmpHistory()
          Return BLLDF.CreateTable(1, EmpHistory)
        Case "Employees Salary"
          SAL_EmpSalary()
          Return BLLDF.CreateTable(1, EmpSalary)
        Case "Employees Children"
          SAL_EmpChildren()
          Return BLLDF.CreateTable(1, EmpChildren)
        Case "Vacation History"
          SAL_EmpVacation()
          Return BLLDF.CreateTable(1, EmpVacation)
        ' Employee is the widest definition at 69 columns. It is rebuilt in full each time this
        ' case runs.
        Case "Employee"
          SAL_Employee()
          Return BLLDF.CreateTable(1, Employee)
        Case "Gender"
          SAL_GenderCodes()
          Return BLLDF.CreateTable(1, GenderCodes)
        Case "Salary Types"
          SAL_SalTypes()
          Return BLLDF.CreateTable(1, SalTypes)
        Case "SUVA"
          SAL_SUVACodes()
          Return BLLDF.CreateTable(1, SUVACodes)
        Case "Employment Types"
          SAL_EmpTypes()
          Return BLLDF.CreateTable(1, EmpTypes)
        Case "Payment Types"
          SAL_PymtTypes()
          Return BLLDF.CreateTable(1, PymtTypes)
        Case "Report Names 1"
          SAL_ReportNames()
          Return BLLDF.CreateTable(1, ReportNames)
        Case "Reports"
          SAL_Reports()
          Return BLLDF.CreateTable(1, Reports)
        Case "KK"
          SAL_KKCodes()
          Return BLLDF.CreateTable(1, KKCodes)
				Case "KK Taggeld"
          SAL_KKTaggeldCodes()
          Return BLLDF.CreateTable(1, KKTaggeldCodes)
        ' The four transaction cases cover current and history tables. The detail layouts are
        ' identical; the history header adds a Summary Nr column.
        Case "Transaction Details"
          SAL_TrnxDetails()
          Return BLLDF.CreateTable(1, TrnxDetails)
        Case "Transaction Header"
          SAL_TrnxHeader()
          Return BLLDF.CreateTable(1, TrnxHeader)
        Case "H Transaction Details"
          SAL_HTrnxDetails()
          Return BLLDF.CreateTable(1, HTrnxDetails)
        Case "H Transaction Header"
          SAL_HTrnxHeader()
          Return BLLDF.CreateTable(1, HTrnxHeader)
        Case "Annual Table"
          SAL_AnnualTable()
          Return BLLDF.CreateTable(1, AnnualTable)
        Case "Summary Details"
          SAL_SummaryDetails()
          Return BLLDF.CreateTable(1, SummaryDetails)
        Case "Summary Header"
          SAL_SummaryHeader()
          Return BLLDF.CreateTable(1, SummaryHeader)
        Case "Salary Info"
          SAL_SalaryInfo()
          Return BLLDF.CreateTable(1, SalaryInfo)
        Case "Salary Headers"
          SAL_SalaryHeaders()
          Return BLLDF.CreateTable(1, SalaryHeaders)
        Case "Booked Payments"
          SAL_BookedPayments()
          Return BLLDF.CreateTable(1, BookedPayments)
        Case "TaxStatement Header"
          SAL_TaxStatementHeader()
          Return BLLDF.CreateTable(1, TaxStatementHeader)
        Case "TaxStatement Details"
          SAL_TaxStatementDetails()
          Return BLLDF.CreateTable(1, TaxStatementDetails)
        Case "Salary Base"
          SAL_SalBase()
          Return BLLDF.CreateTable(1, SalBase)
        Case "TaxID"
          SAL_TaxID()
          Return BLLDF.CreateTable(1, TaxID)
        Case "TaxStatement Header2"
          SAL_TaxStatementHeader2()
          Return BLLDF.CreateTable(1, TaxStatementHeader2)
        Case "TaxStatement Details2"
          SAL_TaxStatementDetails2()
          Return BLLDF.CreateTable(1, TaxStatementDetails2)

				Case "Holiday_Details"
					SAL_HolidayDetails()
					Return BLLDF.CreateTable(1, HolidayDetails)
				Case "Holiday_Employee"
					SAL_HolidayEmployee()
					Return BLLDF.CreateTable(1, HolidayEmployee)
        Case "HolidayType"
          SAL_HolidayType()
          Return BLLDF.CreateTable(1, HolidayType)
        Case "SalaryPayMessage"
          SAL_PayMessage()
          Return BLLDF.CreateTable(1, SalaryPayMessage)
        ' Both DeletedPeriod cases overwrite the HTrnxHeader and HTrnxDetails fields that the
        ' history cases also use. The field passed on is therefore the deleted-period definition
        ' just built.
        Case "H Transaction Header DeletedPeriod"
          SAL_HTrnxHeaderDeleted()
          Return BLLDF.CreateTable(1, HTrnxHeader)
        Case "H Transaction Details DeletedPeriod"
          SAL_HTrnxDetailsDeleted()
          Return BLLDF.CreateTable(1, HTrnxDetails)
      End Select
    Catch ex As Exception

    End Try

  End Function

#End Region
#Region "Temp Table Structures"

  ''' <summary>
  ''' Defines the Tariff table. It has an auto-increment Nr key followed by RecType, TranType,
  ''' Canton, Code, DateValid, Income, Step, Sex, Kids and two tax columns, with the table name
  ''' fixed to "Tariff".
  ''' </summary>
  Private Sub SAL_TempTariff(ByVal sName As String)
    ' On Error Resume Next makes a failed assignment skip to the next line, so an error in one
    ' column does not stop the rest of the definition from being filled. The other builders follow
    ' the same pattern.
    On Error Resume Next
    ' ReDim without Preserve replaces the arrays, so nothing from an earlier call survives. Upper
    ' bound 11 gives 12 columns, indices 0 to 11.
    ReDim Tariff.Fields(11)
    ReDim Tariff.Indexes(0)
    ' The Indexes array must be sized first, because this inner Fields array belongs to an element
    ' created by the previous ReDim. Bound 0 gives a one-column index.
    ReDim Tariff.Indexes(0).Fields(0)
    Tariff.Name = "Tariff"
    Tariff.Fields(0).Name = "Nr"
    Tariff.Fields(0).Type = adInteger
    ' Nr is the auto-increment column, and the PrimaryKey index below uses it, so rows are
    ' identified by a generated number.
    Tariff.Fields(0).AuotoInc = True
    Tariff.Fields(1).Name = "RecType"
    Tariff.Fields(1).Type = adInteger
    Tariff.Fields(2).Name = "TranType"
    Tariff.Fields(2).Type = adWChar
    Tariff.Fields(2).Len = 2
    Tariff.Fields(3).Name = "Canton"
    Tariff.Fields(3).Type = adWChar
    Tariff.Fields(3).Len = 2
    Tariff.Fields(4).Name = "Code"
    Tariff.Fields(4).Type = adWChar
    Tariff.Fields(4).Len = 10
    Tariff.Fields(5).Name = "DateValid"
    Tariff.Fields(5).Type = adDate
    Tariff.Fields(6).Name = "Income"
    Tariff.Fields(6).Type = adDouble
    Tariff.Fields(7).Name = "Step"
    Tariff.Fields(7).Type = adDouble
    Tariff.Fields(8).Name = "Sex"
    Tariff.Fields(8).Type = adWChar
    Tariff.Fields(8).Len = 1
    Tariff.Fields(9).Name = "Kids"
    Tariff.Fields(9).Type = adInteger
    ' Column names may contain spaces, as "Tax CHF" and "Tax Percent" do. SQL written against
    ' these tables therefore needs delimited identifiers.
    Tariff.Fields(10).Name = "Tax CHF"
    Tariff.Fields(10).Type = adDouble
    Tariff.Fields(11).Name = "Tax Percent"
    Tariff.Fields(11).Type = adDouble

    Tariff.Indexes(0).Name = "PrimaryKey"
    Tariff.Indexes(0).Fields(0).Name = "Nr"
    Tariff.Indexes(0).PrimaryKey = True
    Tariff.SetDefault = False
  End Sub
#End Region
#Region "SALARY MDB Structures"
  ''' <summary>
  ''' Defines the AHV code table: a six-character Code primary key and three 50-character
  ''' description columns. ALV, Civil Status, SUVA, Employment Types, Payment Types and KK Taggeld
  ''' use the same four columns, with a six- or two-character Code. BVG and KK add a Percent column.
  ''' </summary>
  Private Sub SAL_AHVCodes()
    On Error Resume Next
    ' Bound 3 gives four columns: Code, then Description 1 to Description 3.
    ReDim AHV.Fields(3)
    ReDim AHV.Indexes(0)
    ReDim AHV.Indexes(0).Fields(0)
    AHV.Name = "AHV"
    AHV.Fields(0).Name = "Code"
    AHV.Fields(0).Type = adWChar
    AHV.Fields(0).Len = 6
    AHV.Fields(1).Name = "Description 1"
    AHV.Fields(1).Type = adWChar
    AHV.Fields(1).Len = 50
    AHV.Fields(2).Name = "Description 2"
    AHV.Fields(2).Type = adWChar
    AHV.Fields(2).Len = 50
    AHV.Fields(3).Name = "Description 3"
    AHV.Fields(3).Type = adWChar
    AHV.Fields(3).Len = 50

    ' The single PrimaryKey index on Code keeps each code to one row.
    AHV.Indexes(0).Name = "PrimaryKey"
    AHV.Indexes(0).Fields(0).Name = "Code"
    AHV.Indexes(0).PrimaryKey = True
    AHV.SetDefault = False
  End Sub

  ''' <summary>
  ''' Same four columns and primary key as the AHV table, under the name "ALV".
  ''' </summary>
  Private Sub SAL_ALVCodes()
    On Error Resume Next
    ReDim ALV.Fields(3)
    ReDim ALV.Indexes(0)
    ReDim ALV.Indexes(0).Fields(0)
    ALV.Name = "ALV"
    ALV.Fields(0).Name = "Code"
    ALV.Fields(0).Type = adWChar
    ALV.Fields(0).Len = 6
    ALV.Fields(1).Name = "Description 1"
    ALV.Fields(1).Type = adWChar
    ALV.Fields(1).Len = 50
    ALV.Fields(2).Name = "Description 2"
    ALV.Fields(2).Type = adWChar
    ALV.Fields(2).Len = 50
    ALV.Fields(3).Name = "Description 3"
    ALV.Fields(3).Type = adWChar
    ALV.Fields(3).Len = 50

    ALV.Indexes(0).Name = "PrimaryKey"
    ALV.Indexes(0).Fields(0).Name = "Code"
    ALV.Indexes(0).PrimaryKey = True
    ALV.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines the BVG code table: the AHV shape plus a fifth column, Percent, stored as a double.
  ''' </summary>
  Private Sub SAL_BVGCodes()
    On Error Resume Next
    ReDim BVG.Fields(4)
    ReDim BVG.Indexes(0)
    ReDim BVG.Indexes(0).Fields(0)
    BVG.Name = "BVG"
    BVG.Fields(0).Name = "Code"
    BVG.Fields(0).Type = adWChar
    BVG.Fields(0).Len = 6
    BVG.Fields(1).Name = "Description 1"
    BVG.Fields(1).Type = adWChar
    BVG.Fields(1).Len = 50
    BVG.Fields(2).Name = "Description 2"
    BVG.Fields(2).Type = adWChar
    BVG.Fields(2).Len = 50
    BVG.Fields(3).Name = "Description 3"
    BVG.Fields(3).Type = adWChar
    BVG.Fields(3).Len = 50
    ' Bound 4 in the ReDim above makes room for this column at index 4. Adding another column
    ' means raising that bound first.
    BVG.Fields(4).Name = "Percent"
    BVG.Fields(4).Type = adDouble

    BVG.Indexes(0).Name = "PrimaryKey"
    BVG.Indexes(0).Fields(0).Name = "Code"
    BVG.Indexes(0).PrimaryKey = True
    BVG.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines the WHT code table. The three-description code shape is followed by Tarif, Children,
  ''' Church, Income, Gross and Percent, ten columns in all (bound 9), keyed by Code alone.
  ''' </summary>
  Private Sub SAL_WHTCodes()
    On Error Resume Next
    ReDim WHT.Fields(9)
    ReDim WHT.Indexes(0)
    ReDim WHT.Indexes(0).Fields(0)
    WHT.Name = "WHT"
    WHT.Fields(0).Name = "Code"
    WHT.Fields(0).Type = adWChar
    WHT.Fields(0).Len = 6
    WHT.Fields(1).Name = "Description 1"
    WHT.Fields(1).Type = adWChar
    WHT.Fields(1).Len = 50
    WHT.Fields(2).Name = "Description 2"
    WHT.Fields(2).Type = adWChar
    WHT.Fields(2).Len = 50
    WHT.Fields(3).Name = "Description 3"
    WHT.Fields(3).Type = adWChar
    WHT.Fields(3).Len = 50
    WHT.Fields(4).Name = "Tarif"
    WHT.Fields(4).Type = adDouble
    WHT.Fields(4).Len = 1
    ' Children is an integer column and Church a Boolean column. None of the six columns after the
    ' descriptions is part of an index.
    WHT.Fields(5).Name = "Children"
    WHT.Fields(5).Type = adInteger
    WHT.Fields(6).Name = "Church"
    WHT.Fields(6).Type = adBoolean
    WHT.Fields(7).Name = "Income"
    WHT.Fields(7).Type = adDouble
    WHT.Fields(8).Name = "Gross"
    WHT.Fields(8).Type = adDouble
    WHT.Fields(9).Name = "Percent"
    WHT.Fields(9).Type = adDouble

    WHT.Indexes(0).Name = "PrimaryKey"
    WHT.Indexes(0).Fields(0).Name = "Code"
    WHT.Indexes(0).PrimaryKey = True
    WHT.SetDefault = False
  End Sub

  ''' <summary>
  ''' Same columns as the AHV table, under the name "Civil Status". Its Code allows six characters,
  ''' while Employee.EmpCivilStatus is defined with two.
  ''' </summary>
  Private Sub SAL_CivilStatus()
    On Error Resume Next
    ReDim CivilStatus.Fields(3)
    ReDim CivilStatus.Indexes(0)
    ReDim CivilStatus.Indexes(0).Fields(0)
    CivilStatus.Name = "Civil Status"
    CivilStatus.Fields(0).Name = "Code"
    CivilStatus.Fields(0).Type = adWChar
    CivilStatus.Fields(0).Len = 6
    CivilStatus.Fields(1).Name = "Description 1"
    CivilStatus.Fields(1).Type = adWChar
    CivilStatus.Fields(1).Len = 50
    CivilStatus.Fields(2).Name = "Description 2"
    CivilStatus.Fields(2).Type = adWChar
    CivilStatus.Fields(2).Len = 50
    CivilStatus.Fields(3).Name = "Description 3"
    CivilStatus.Fields(3).Type = adWChar
    CivilStatus.Fields(3).Len = 50

    CivilStatus.Indexes(0).Name = "PrimaryKey"
    CivilStatus.Indexes(0).Fields(0).Name = "Code"
    CivilStatus.Indexes(0).PrimaryKey = True
    CivilStatus.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Employment History. Each row holds an auto-increment Nr, Empnum, start and end dates,
  ''' Emptype, Workplace, Occupation and a Foreign flag. Three indexes find rows by Nr, by Empnum,
  ''' or by Empnum, Foreign and Date End together.
  ''' </summary>
  Private Sub SAL_EmpHistory()
    On Error Resume Next
    ReDim EmpHistory.Fields(7)
    ' Bound 2 gives three indexes. Each inner Fields array is then sized to its column count minus
    ' one, so the third index gets bound 2 for its three columns.
    ReDim EmpHistory.Indexes(2)
    ReDim EmpHistory.Indexes(0).Fields(0)
    ReDim EmpHistory.Indexes(1).Fields(0)
    ReDim EmpHistory.Indexes(2).Fields(2)
    EmpHistory.Name = "Employment History"
    EmpHistory.Fields(0).Name = "Nr"
    EmpHistory.Fields(0).Type = adInteger
    EmpHistory.Fields(0).AuotoInc = True
    EmpHistory.Fields(1).Name = "Empnum"
    EmpHistory.Fields(1).Type = adInteger
    EmpHistory.Fields(2).Name = "Date Start"
    EmpHistory.Fields(2).Type = adDate
    EmpHistory.Fields(3).Name = "Date End"
    EmpHistory.Fields(3).Type = adDate
    EmpHistory.Fields(4).Name = "Emptype"
    EmpHistory.Fields(4).Type = adWChar
    EmpHistory.Fields(4).Len = 2
    EmpHistory.Fields(5).Name = "Workplace"
    EmpHistory.Fields(5).Type = adWChar
    EmpHistory.Fields(5).Len = 50
    EmpHistory.Fields(6).Name = "Occupation"
    EmpHistory.Fields(6).Type = adWChar
    EmpHistory.Fields(6).Len = 50
    EmpHistory.Fields(7).Name = "Foreign"
    EmpHistory.Fields(7).Type = adBoolean

    EmpHistory.Indexes(0).Name = "PrimaryKey"
    EmpHistory.Indexes(0).Fields(0).Name = "Nr"
    EmpHistory.Indexes(0).PrimaryKey = True
    EmpHistory.Indexes(1).Name = "EmpnumKey"
    EmpHistory.Indexes(1).Fields(0).Name = "Empnum"
    EmpHistory.Indexes(1).PrimaryKey = False
    ' Column order in this composite index is Empnum, Foreign, Date End. It serves lookups that
    ' fix Empnum first and then narrow by Foreign and end date.
    EmpHistory.Indexes(2).Name = "EmpnumForeignDateEndKey"
    EmpHistory.Indexes(2).Fields(0).Name = "Empnum"
    EmpHistory.Indexes(2).Fields(1).Name = "Foreign"
    EmpHistory.Indexes(2).Fields(2).Name = "Date End"
    EmpHistory.Indexes(2).PrimaryKey = False
    EmpHistory.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Employees Salary: rows of Empnum, Salary Type, Amount and Rate. Rows are keyed by an
  ''' auto-increment Nr and indexed by Empnum, and by Empnum plus Salary Type.
  ''' </summary>
  Private Sub SAL_EmpSalary()
    On Error Resume Next
    ReDim EmpSalary.Fields(4)
    ReDim EmpSalary.Indexes(2)
    ReDim EmpSalary.Indexes(0).Fields(0)
    ReDim EmpSalary.Indexes(1).Fields(0)
    ReDim EmpSalary.Indexes(2).Fields(1)
    EmpSalary.Name = "Employees Salary"
    EmpSalary.Fields(0).Name = "Nr"
    EmpSalary.Fields(0).Type = adInteger
    EmpSalary.Fields(0).AuotoInc = True
    EmpSalary.Fields(1).Name = "Empnum"
    EmpSalary.Fields(1).Type = adInteger
    EmpSalary.Fields(2).Name = "Salary Type"
    EmpSalary.Fields(2).Type = adInteger
    EmpSalary.Fields(3).Name = "Amount"
    EmpSalary.Fields(3).Type = adDouble
    EmpSalary.Fields(4).Name = "Rate"
    EmpSalary.Fields(4).Type = adDouble

    EmpSalary.Indexes(0).Name = "PrimaryKey"
    EmpSalary.Indexes(0).Fields(0).Name = "Nr"
    EmpSalary.Indexes(0).PrimaryKey = True
    EmpSalary.Indexes(1).Name = "EmpnumKey"
    EmpSalary.Indexes(1).Fields(0).Name = "Empnum"
    EmpSalary.Indexes(1).PrimaryKey = False
    ' The two-column key puts Empnum first. Its Fields array was sized with bound 1 above for
    ' these two entries.
    EmpSalary.Indexes(2).Name = "EmpnumSalaryKey"
    EmpSalary.Indexes(2).Fields(0).Name = "Empnum"
    EmpSalary.Indexes(2).Fields(1).Name = "Salary Type"
    EmpSalary.Indexes(2).PrimaryKey = False
    EmpSalary.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Employees Children. Each row holds Empnum, a 30-character ChildName and three dates:
  ''' ChildBDate, ChildValid and ChildExtend. Rows are keyed by an auto-increment Nr and indexed by
  ''' Empnum, and by Empnum plus ChildName.
  ''' </summary>
  Private Sub SAL_EmpChildren()
    On Error Resume Next
    ReDim EmpChildren.Fields(5)
    ReDim EmpChildren.Indexes(2)
    ReDim EmpChildren.Indexes(0).Fields(0)
    ReDim EmpChildren.Indexes(1).Fields(0)
    ReDim EmpChildren.Indexes(2).Fields(1)
    EmpChildren.Name = "Employees Children"
    EmpChildren.Fields(0).Name = "Nr"
    EmpChildren.Fields(0).Type = adInteger
    EmpChildren.Fields(0).AuotoInc = True
    EmpChildren.Fields(1).Name = "Empnum"
    EmpChildren.Fields(1).Type = adInteger
    EmpChildren.Fields(2).Name = "ChildName"
    EmpChildren.Fields(2).Type = adWChar
    EmpChildren.Fields(2).Len = 30
    EmpChildren.Fields(3).Name = "ChildBDate"
    EmpChildren.Fields(3).Type = adDate
    EmpChildren.Fields(4).Name = "ChildValid"
    EmpChildren.Fields(4).Type = adDate
    EmpChildren.Fields(5).Name = "ChildExtend"
    EmpChildren.Fields(5).Type = adDate

    EmpChildren.Indexes(0).Name = "PrimaryKey"
    EmpChildren.Indexes(0).Fields(0).Name = "Nr"
    EmpChildren.Indexes(0).PrimaryKey = True
    EmpChildren.Indexes(1).Name = "EmpnumKey"
    EmpChildren.Indexes(1).Fields(0).Name = "Empnum"
    EmpChildren.Indexes(1).PrimaryKey = False
    ' ChildName is the second column after Empnum, so lookups by employee and child name can use
    ' this index.
    EmpChildren.Indexes(2).Name = "EmpnumChildNameKey"
    EmpChildren.Indexes(2).Fields(0).Name = "Empnum"
    EmpChildren.Indexes(2).Fields(1).Name = "ChildName"
    EmpChildren.Indexes(2).PrimaryKey = False
    EmpChildren.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Vacation History with a start date, an end date and a 100-character Reason per row.
  ''' EmpnumVacKey orders an employee's rows by Date Start.
  ''' </summary>
  Private Sub SAL_EmpVacation()
    On Error Resume Next
    ReDim EmpVacation.Fields(4)
    ReDim EmpVacation.Indexes(2)
    ReDim EmpVacation.Indexes(0).Fields(0)
    ReDim EmpVacation.Indexes(1).Fields(0)
    ReDim EmpVacation.Indexes(2).Fields(1)
    EmpVacation.Name = "Vacation History"
    EmpVacation.Fields(0).Name = "Nr"
    EmpVacation.Fields(0).Type = adInteger
    EmpVacation.Fields(0).AuotoInc = True
    EmpVacation.Fields(1).Name = "Empnum"
    EmpVacation.Fields(1).Type = adInteger
    EmpVacation.Fields(2).Name = "Date Start"
    EmpVacation.Fields(2).Type = adDate
    EmpVacation.Fields(3).Name = "Date End"
    EmpVacation.Fields(3).Type = adDate
    EmpVacation.Fields(4).Name = "Reason"
    EmpVacation.Fields(4).Type = adWChar
    EmpVacation.Fields(4).Len = 100

    EmpVacation.Indexes(0).Name = "PrimaryKey"
    EmpVacation.Indexes(0).Fields(0).Name = "Nr"
    EmpVacation.Indexes(0).PrimaryKey = True
    EmpVacation.Indexes(1).Name = "EmpnumKey"
    EmpVacation.Indexes(1).Fields(0).Name = "Empnum"
    EmpVacation.Indexes(1).PrimaryKey = False
    EmpVacation.Indexes(2).Name = "EmpnumVacKey"
    EmpVacation.Indexes(2).Fields(0).Name = "Empnum"
    EmpVacation.Indexes(2).Fields(1).Name = "Date Start"
    EmpVacation.Indexes(2).PrimaryKey = False
    EmpVacation.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines the Employee master table with 69 columns (bound 68). They cover identity and address,
  ''' AHV number fields, civil status and nationality codes, ten comment and ten check slots,
  ''' payment and bank data, vacation balances, insurance codes, audit columns, tariff groups and
  ''' church tax. Empnum is the auto-increment primary key. Four single-column indexes cover
  ''' Empshon, Empzipc, Empplace and Empname.
  ''' </summary>
  Private Sub SAL_Employee()
    On Error Resume Next
    ReDim Employee.Fields(68)
    ' Bound 4 gives five indexes. Each has one column, so every inner Fields array below is sized
    ' with bound 0.
    ReDim Employee.Indexes(4)
    ReDim Employee.Indexes(0).Fields(0)
    ReDim Employee.Indexes(1).Fields(0)
    ReDim Employee.Indexes(2).Fields(0)
    ReDim Employee.Indexes(3).Fields(0)
    ReDim Employee.Indexes(4).Fields(0)
    Employee.Name = "Employee"
    ' Empnum is the auto-increment column and the only column of the primary key.
    Employee.Fields(0).Name = "Empnum"
    Employee.Fields(0).Type = adInteger
    Employee.Fields(0).AuotoInc = True
    Employee.Fields(1).Name = "Empadnum"
    Employee.Fields(1).Type = adInteger
    Employee.Fields(2).Name = "Empshon"
    Employee.Fields(2).Type = adWChar
    Employee.Fields(2).Len = 10
    Employee.Fields(3).Name = "Empname"
    Employee.Fields(3).Type = adWChar
    Employee.Fields(3).Len = 50
    Employee.Fields(4).Name = "Empcount"
    Employee.Fields(4).Type = adWChar
    Employee.Fields(4).Len = 3
    Employee.Fields(5).Name = "Empzipc"
    Employee.Fields(5).Type = adWChar
    Employee.Fields(5).Len = 10
    Employee.Fields(6).Name = "Empplace"
    Employee.Fields(6).Type = adWChar
    Employee.Fields(6).Len = 30
    Employee.Fields(7).Name = "Emptitle"
    Employee.Fields(7).Type = adWChar
    Employee.Fields(7).Len = 30
    Employee.Fields(8).Name = "EmpAHVNum"
    Employee.Fields(8).Type = adWChar
    Employee.Fields(8).Len = 15
    Employee.Fields(9).Name = "EmpCivilStatus"
    Employee.Fields(9).Type = adWChar
    Employee.Fields(9).Len = 2
    Employee.Fields(10).Name = "EmpBirthday"
    Employee.Fields(10).Type = adDate
    Employee.Fields(11).Name = "Emphomeplace"
    Employee.Fields(11).Type = adWChar
    Employee.Fields(11).Len = 30
    Employee.Fields(12).Name = "EmpNationality"
    Employee.Fields(12).Type = adWChar
    Employee.Fields(12).Len = 3
    ' Empcomm1 to Empcomm10 occupy indices 13 to 22 as ten identical 50-character text columns.
    Employee.Fields(13).Name = "Empcomm1"
    Employee.Fields(13).Type = adWChar
    Employee.Fields(13).Len = 50
    Employee.Fields(14).Name = "Empcomm2"
    Employee.Fields(14).Type = adWChar
    Employee.Fields(14).Len = 50
    Employee.Fields(15).Name = "Empcomm3"
    Employee.Fields(15).Type = adWChar
    Employee.Fields(15).Len = 50
    Employee.Fields(16).Name = "Empcomm4"
    Employee.Fields(16).Type = adWChar
    Employee.Fields(16).Len = 50
    Employee.Fields(17).Name = "Empcomm5"
    Employee.Fields(17).Type = adWChar
    Employee.Fields(17).Len = 50
    Employee.Fields(18).Name = "Empcomm6"
    Employee.Fields(18).Type = adWChar
    Employee.Fields(18).Len = 50
    Employee.Fields(19).Name = "Empcomm7"
    Employee.Fields(19).Type = adWChar
    Employee.Fields(19).Len = 50
    Employee.Fields(20).Name = "Empcomm8"
    Employee.Fields(20).Type = adWChar
    Employee.Fields(20).Len = 50
    Employee.Fields(21).Name = "Empcomm9"
    Employee.Fields(21).Type = adWChar
    Employee.Fields(21).Len = 50
    Employee.Fields(22).Name = "Empcomm10"
    Employee.Fields(22).Type = adWChar
    Employee.Fields(22).Len = 50
    Employee.Fields(23).Name = "EmpEmptype"
    Employee.Fields(23).Type = adWChar
    Employee.Fields(23).Len = 2
    Employee.Fields(24).Name = "EmpPayType"
    Employee.Fields(24).Type = adWChar
    Employee.Fields(24).Len = 3
    Employee.Fields(25).Name = "EmpPCNum"
    Employee.Fields(25).Type = adWChar
    Employee.Fields(25).Len = 11
    Employee.Fields(26).Name = "EmpBCNum"
    Employee.Fields(26).Type = adInteger
    Employee.Fields(27).Name = "EmpTotalvac"
    Employee.Fields(27).Type = adDouble
    Employee.Fields(28).Name = "EmpUsedvac"
    Employee.Fields(28).Type = adDouble
    Employee.Fields(29).Name = "EmpBalval"
    Employee.Fields(29).Type = adDouble
    Employee.Fields(30).Name = "EmpOvertime"
    Employee.Fields(30).Type = adDouble
    Employee.Fields(31).Name = "EmpBVG"
    Employee.Fields(31).Type = adWChar
    Employee.Fields(31).Len = 2
    Employee.Fields(32).Name = "EmpWHT"
    Employee.Fields(32).Type = adWChar
    Employee.Fields(32).Len = 2
    Employee.Fields(33).Name = "EmpAHV"
    Employee.Fields(33).Type = adWChar
    Employee.Fields(33).Len = 1
    Employee.Fields(34).Name = "EmpALV"
    Employee.Fields(34).Type = adWChar
    Employee.Fields(34).Len = 1
    Employee.Fields(35).Name = "EmpSUVA"
    Employee.Fields(35).Type = adWChar
    Employee.Fields(35).Len = 2
    Employee.Fields(36).Name = "EmpSalType"
    Employee.Fields(36).Type = adInteger
    Employee.Fields(37).Name = "EmpGender"
    Employee.Fields(37).Type = adBoolean
    Employee.Fields(38).Name = "EmpKK"
    Employee.Fields(38).Type = adWChar
    Employee.Fields(38).Len = 2
    Employee.Fields(39).Name = "EmpKKTaggeld"
    Employee.Fields(39).Type = adWChar
    Employee.Fields(39).Len = 2
    Employee.Fields(40).Name = "EmpMemo"
    Employee.Fields(40).Type = adLongVarWChar
    Employee.Fields(41).Name = "Date Entered"
    Employee.Fields(41).Type = adDate
    Employee.Fields(42).Name = "Entered By"
    Employee.Fields(42).Type = adWChar
    Employee.Fields(42).Len = 10
    Employee.Fields(43).Name = "Date Updated"
    Employee.Fields(43).Type = adDate
    Employee.Fields(44).Name = "Updated By"
    Employee.Fields(44).Type = adWChar
    Employee.Fields(44).Len = 10
    Employee.Fields(45).Name = "BA Nr"
    Employee.Fields(45).Type = adWChar
    Employee.Fields(45).Len = 40
    Employee.Fields(46).Name = "EmpPhone"
    Employee.Fields(46).Type = adWChar
    Employee.Fields(46).Len = 20
    Employee.Fields(47).Name = "EmpBank"
    Employee.Fields(47).Type = adWChar
    Employee.Fields(47).Len = 50
    Employee.Fields(48).Name = "Bank Payment"
    Employee.Fields(48).Type = adBoolean
    Employee.Fields(49).Name = "EmpCC"
    Employee.Fields(49).Type = adWChar
    Employee.Fields(49).Len = 10
    ' EmpCheck1 to EmpCheck10 occupy indices 50 to 59 as ten Boolean columns.
    Employee.Fields(50).Name = "EmpCheck1"
    Employee.Fields(50).Type = adBoolean
    Employee.Fields(51).Name = "EmpCheck2"
    Employee.Fields(51).Type = adBoolean
    Employee.Fields(52).Name = "EmpCheck3"
    Employee.Fields(52).Type = adBoolean
    Employee.Fields(53).Name = "EmpCheck4"
    Employee.Fields(53).Type = adBoolean
    Employee.Fields(54).Name = "EmpCheck5"
    Employee.Fields(54).Type = adBoolean
    Employee.Fields(55).Name = "EmpCheck6"
    Employee.Fields(55).Type = adBoolean
    Employee.Fields(56).Name = "EmpCheck7"
    Employee.Fields(56).Type = adBoolean
    Employee.Fields(57).Name = "EmpCheck8"
    Employee.Fields(57).Type = adBoolean
    Employee.Fields(58).Name = "EmpCheck9"
    Employee.Fields(58).Type = adBoolean
    Employee.Fields(59).Name = "EmpCheck10"
    Employee.Fields(59).Type = adBoolean
    Employee.Fields(60).Name = "Inactive"
    Employee.Fields(60).Type = adBoolean
    Employee.Fields(61).Name = "Canton"
    Employee.Fields(61).Type = adWChar
    Employee.Fields(61).Len = 2
    Employee.Fields(62).Name = "Tariff Group"
    Employee.Fields(62).Type = adWChar
    Employee.Fields(62).Len = 1
    Employee.Fields(63).Name = "Tariff Group2"
    Employee.Fields(63).Type = adWChar
    Employee.Fields(63).Len = 1
    Employee.Fields(64).Name = "Tariff Group3"
    Employee.Fields(64).Type = adWChar
    Employee.Fields(64).Len = 1
    Employee.Fields(65).Name = "Children"
    Employee.Fields(65).Type = adInteger
    Employee.Fields(66).Name = "Church Tax"
    Employee.Fields(66).Type = adWChar
    Employee.Fields(66).Len = 1
    Employee.Fields(67).Name = "EmpBranchID"
    Employee.Fields(67).Type = adInteger
    ' EmpAHVNumNew is at the last index, 68, and is 16 characters, one more than EmpAHVNum at
    ' index 8. Appending a column means raising the ReDim bound of 68 above to match.
    Employee.Fields(68).Name = "EmpAHVNumNew"
    Employee.Fields(68).Type = adWChar
    Employee.Fields(68).Len = 16

    ' Only index 0 is primary. The other four are plain lookup indexes on text columns.
    Employee.Indexes(0).Name = "PrimaryKey"
    Employee.Indexes(0).Fields(0).Name = "Empnum"
    Employee.Indexes(0).PrimaryKey = True
    Employee.Indexes(1).Name = "EmpshonKey"
    Employee.Indexes(1).Fields(0).Name = "Empshon"
    Employee.Indexes(1).PrimaryKey = False
    Employee.Indexes(2).Name = "EmpzipcKey"
    Employee.Indexes(2).Fields(0).Name = "Empzipc"
    Employee.Indexes(2).PrimaryKey = False
    Employee.Indexes(3).Name = "EmpplaceKey"
    Employee.Indexes(3).Fields(0).Name = "Empplace"
    Employee.Indexes(3).PrimaryKey = False
    Employee.Indexes(4).Name = "EmpnameKey"
    Employee.Indexes(4).Fields(0).Name = "Empname"
    Employee.Indexes(4).PrimaryKey = False
    Employee.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Gender with an auto-increment Nr key and three pairs of a one-character code and a
  ''' 50-character description, seven columns in all (bound 6).
  ''' </summary>
  Private Sub SAL_GenderCodes()
    On Error Resume Next
    ReDim GenderCodes.Fields(6)
    ReDim GenderCodes.Indexes(2)
    ReDim GenderCodes.Indexes(0).Fields(0)
    GenderCodes.Name = "Gender"
    GenderCodes.Fields(0).Name = "Nr"
    GenderCodes.Fields(0).Type = adInteger
    GenderCodes.Fields(0).AuotoInc = True
    GenderCodes.Fields(1).Name = "Code 1"
    GenderCodes.Fields(1).Type = adWChar
    GenderCodes.Fields(1).Len = 1
    GenderCodes.Fields(2).Name = "Description 1"
    GenderCodes.Fields(2).Type = adWChar
    GenderCodes.Fields(2).Len = 50
    GenderCodes.Fields(3).Name = "Code 2"
    GenderCodes.Fields(3).Type = adWChar
    GenderCodes.Fields(3).Len = 1
    GenderCodes.Fields(4).Name = "Description 2"
    GenderCodes.Fields(4).Type = adWChar
    GenderCodes.Fields(4).Len = 50
    GenderCodes.Fields(5).Name = "Code 3"
    GenderCodes.Fields(5).Type = adWChar
    GenderCodes.Fields(5).Len = 1
    GenderCodes.Fields(6).Name = "Description 3"
    GenderCodes.Fields(6).Type = adWChar
    GenderCodes.Fields(6).Len = 50

    GenderCodes.Indexes(0).Name = "PrimaryKey"
    GenderCodes.Indexes(0).Fields(0).Name = "Nr"
    GenderCodes.Indexes(0).PrimaryKey = True
    GenderCodes.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Salary Types. It has an integer Code primary key, three 100-character descriptions,
  ''' grouping and type numbers, Boolean flags named like six code tables, an account, decimal and
  ''' display settings, audit columns, unit text, base percentage and amount, a VAT flag and a
  ''' six-character Tax_ID, 30 columns in all (bound 29).
  ''' </summary>
  Private Sub SAL_SalTypes()
    On Error Resume Next
    ReDim SalTypes.Fields(29)
    ReDim SalTypes.Indexes(2)
    ReDim SalTypes.Indexes(0).Fields(0)
    SalTypes.Name = "Salary Types"
    ' Code is not auto-increment, unlike most keys in this class, so each row's code is supplied
    ' when it is inserted.
    SalTypes.Fields(0).Name = "Code"
    SalTypes.Fields(0).Type = adInteger
    SalTypes.Fields(1).Name = "Description 1"
    SalTypes.Fields(1).Type = adWChar
    SalTypes.Fields(1).Len = 100
    SalTypes.Fields(2).Name = "Description 2"
    SalTypes.Fields(2).Type = adWChar
    SalTypes.Fields(2).Len = 100
    SalTypes.Fields(3).Name = "Description 3"
    SalTypes.Fields(3).Type = adWChar
    SalTypes.Fields(3).Len = 100
    SalTypes.Fields(4).Name = "Grouping"
    SalTypes.Fields(4).Type = adInteger
    SalTypes.Fields(5).Name = "Change Sign"
    SalTypes.Fields(5).Type = adBoolean
    SalTypes.Fields(6).Name = "Type"
    SalTypes.Fields(6).Type = adInteger
    SalTypes.Fields(7).Name = "Type 1"
    SalTypes.Fields(7).Type = adInteger
    SalTypes.Fields(8).Name = "Type 2"
    SalTypes.Fields(8).Type = adInteger
    ' Indices 9 to 14 hold six Boolean columns whose names match six code tables defined in this
    ' class: AHV, ALV, SUVA, BVG, KK and WHT.
    SalTypes.Fields(9).Name = "AHV"
    SalTypes.Fields(9).Type = adBoolean
    SalTypes.Fields(10).Name = "ALV"
    SalTypes.Fields(10).Type = adBoolean
    SalTypes.Fields(11).Name = "SUVA"
    SalTypes.Fields(11).Type = adBoolean
    SalTypes.Fields(12).Name = "BVG"
    SalTypes.Fields(12).Type = adBoolean
    SalTypes.Fields(13).Name = "KK"
    SalTypes.Fields(13).Type = adBoolean
    SalTypes.Fields(14).Name = "WHT"
    SalTypes.Fields(14).Type = adBoolean
    SalTypes.Fields(15).Name = "Account"
    SalTypes.Fields(15).Type = adWChar
    SalTypes.Fields(15).Len = 20
    SalTypes.Fields(16).Name = "Decimal Places"
    SalTypes.Fields(16).Type = adInteger
    SalTypes.Fields(17).Name = "Show in Report"
    SalTypes.Fields(17).Type = adBoolean
    SalTypes.Fields(18).Name = "Show Amount"
    SalTypes.Fields(18).Type = adBoolean
    SalTypes.Fields(19).Name = "Date Entered"
    SalTypes.Fields(19).Type = adDate
    SalTypes.Fields(20).Name = "Entered By"
    SalTypes.Fields(20).Type = adWChar
    SalTypes.Fields(20).Len = 10
    SalTypes.Fields(21).Name = "Date Updated"
    SalTypes.Fields(21).Type = adDate
    SalTypes.Fields(22).Name = "Updated By"
    SalTypes.Fields(22).Type = adWChar
    SalTypes.Fields(22).Len = 10
    SalTypes.Fields(23).Name = "UnitText"
    SalTypes.Fields(23).Type = adWChar
    SalTypes.Fields(23).Len = 5
    SalTypes.Fields(24).Name = "Aufrechnung"
    SalTypes.Fields(24).Type = adBoolean
    SalTypes.Fields(25).Name = "Hour"
    SalTypes.Fields(25).Type = adBoolean
    SalTypes.Fields(26).Name = "SalaryBasePercent"
    SalTypes.Fields(26).Type = adDouble
    SalTypes.Fields(27).Name = "SalaryBaseAmount"
    SalTypes.Fields(27).Type = adDouble
    SalTypes.Fields(28).Name = "VAT allowed"
    SalTypes.Fields(28).Type = adBoolean
    ' Tax_ID is six characters, the same length as the Tax_ID columns of the TaxID and
    ' TaxStatement Details2 tables.
    SalTypes.Fields(29).Name = "Tax_ID"
    SalTypes.Fields(29).Type = adWChar
    SalTypes.Fields(29).Len = 6

    SalTypes.Indexes(0).Name = "PrimaryKey"
    SalTypes.Indexes(0).Fields(0).Name = "Code"
    SalTypes.Indexes(0).PrimaryKey = True
    SalTypes.SetDefault = False
  End Sub

  ''' <summary>
  ''' Same columns as the AHV table, under the name "SUVA". Its Code is two characters, the length
  ''' of Employee.EmpSUVA.
  ''' </summary>
  Private Sub SAL_SUVACodes()
    On Error Resume Next
    ReDim SUVACodes.Fields(3)
    ReDim SUVACodes.Indexes(2)
    ReDim SUVACodes.Indexes(0).Fields(0)
    SUVACodes.Name = "SUVA"
    SUVACodes.Fields(0).Name = "Code"
    SUVACodes.Fields(0).Type = adWChar
    SUVACodes.Fields(0).Len = 2
    SUVACodes.Fields(1).Name = "Description 1"
    SUVACodes.Fields(1).Type = adWChar
    SUVACodes.Fields(1).Len = 50
    SUVACodes.Fields(2).Name = "Description 2"
    SUVACodes.Fields(2).Type = adWChar
    SUVACodes.Fields(2).Len = 50
    SUVACodes.Fields(3).Name = "Description 3"
    SUVACodes.Fields(3).Type = adWChar
    SUVACodes.Fields(3).Len = 50

    SUVACodes.Indexes(0).Name = "PrimaryKey"
    SUVACodes.Indexes(0).Fields(0).Name = "Code"
    SUVACodes.Indexes(0).PrimaryKey = True
    SUVACodes.SetDefault = False
  End Sub

  ''' <summary>
  ''' Same columns as the AHV table, under the name "Employment Types". Its two-character Code has
  ''' the length of Employee.EmpEmptype and of the Emptype column in Employment History.
  ''' </summary>
  Private Sub SAL_EmpTypes()
    On Error Resume Next
    ReDim EmpTypes.Fields(3)
    ReDim EmpTypes.Indexes(0)
    ReDim EmpTypes.Indexes(0).Fields(0)
    EmpTypes.Name = "Employment Types"
    EmpTypes.Fields(0).Name = "Code"
    EmpTypes.Fields(0).Type = adWChar
    EmpTypes.Fields(0).Len = 2
    EmpTypes.Fields(1).Name = "Description 1"
    EmpTypes.Fields(1).Type = adWChar
    EmpTypes.Fields(1).Len = 50
    EmpTypes.Fields(2).Name = "Description 2"
    EmpTypes.Fields(2).Type = adWChar
    EmpTypes.Fields(2).Len = 50
    EmpTypes.Fields(3).Name = "Description 3"
    EmpTypes.Fields(3).Type = adWChar
    EmpTypes.Fields(3).Len = 50

    EmpTypes.Indexes(0).Name = "PrimaryKey"
    EmpTypes.Indexes(0).Fields(0).Name = "Code"
    EmpTypes.Indexes(0).PrimaryKey = True
    EmpTypes.SetDefault = False
  End Sub

  ''' <summary>
  ''' Same columns as the AHV table, under the name "Payment Types", with a two-character Code.
  ''' </summary>
  Private Sub SAL_PymtTypes()
    On Error Resume Next
    ReDim PymtTypes.Fields(3)
    ReDim PymtTypes.Indexes(0)
    ReDim PymtTypes.Indexes(0).Fields(0)
    PymtTypes.Name = "Payment Types"
    PymtTypes.Fields(0).Name = "Code"
    PymtTypes.Fields(0).Type = adWChar
    PymtTypes.Fields(0).Len = 2
    PymtTypes.Fields(1).Name = "Description 1"
    PymtTypes.Fields(1).Type = adWChar
    PymtTypes.Fields(1).Len = 50
    PymtTypes.Fields(2).Name = "Description 2"
    PymtTypes.Fields(2).Type = adWChar
    PymtTypes.Fields(2).Len = 50
    PymtTypes.Fields(3).Name = "Description 3"
    PymtTypes.Fields(3).Type = adWChar
    PymtTypes.Fields(3).Len = 50

    PymtTypes.Indexes(0).Name = "PrimaryKey"
    PymtTypes.Indexes(0).Fields(0).Name = "Code"
    PymtTypes.Indexes(0).PrimaryKey = True
    PymtTypes.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Report Names 1. Columns are Module, Report, Group and an auto-increment Key, then a
  ''' name, three titles, a 250-character path and filename, remarks, copies, audit columns and two
  ''' Boolean flags. The primary key is the Module, Report and Key triple; Name and Filename each
  ''' get a lookup index.
  ''' </summary>
  Private Sub SAL_ReportNames()
    On Error Resume Next
    ReDim ReportNames.Fields(17)
    ReDim ReportNames.Indexes(2)
    ' Index 0 is composite, so its Fields array gets bound 2 for three columns. The other two
    ' indexes get bound 0.
    ReDim ReportNames.Indexes(0).Fields(2)
    ReDim ReportNames.Indexes(1).Fields(0)
    ReDim ReportNames.Indexes(2).Fields(0)
    ReportNames.Name = "Report Names 1"
    ReportNames.Fields(0).Name = "Module"
    ReportNames.Fields(0).Type = adInteger
    ReportNames.Fields(1).Name = "Report"
    ReportNames.Fields(1).Type = adInteger
    ReportNames.Fields(2).Name = "Group"
    ReportNames.Fields(2).Type = adInteger
    ' Key is auto-increment but sits third, after Module and Report, both in the column list and
    ' in the primary key.
    ReportNames.Fields(3).Name = "Key"
    ReportNames.Fields(3).Type = adInteger
    ReportNames.Fields(3).AuotoInc = True
    ReportNames.Fields(4).Name = "Name"
    ReportNames.Fields(4).Type = adWChar
    ReportNames.Fields(4).Len = 50
    ReportNames.Fields(5).Name = "Title 1"
    ReportNames.Fields(5).Type = adWChar
    ReportNames.Fields(5).Len = 50
    ReportNames.Fields(6).Name = "Title 2"
    ReportNames.Fields(6).Type = adWChar
    ReportNames.Fields(6).Len = 50
    ReportNames.Fields(7).Name = "Title 3"
    ReportNames.Fields(7).Type = adWChar
    ReportNames.Fields(7).Len = 50
    ReportNames.Fields(8).Name = "Path"
    ReportNames.Fields(8).Type = adWChar
    ReportNames.Fields(8).Len = 250
    ReportNames.Fields(9).Name = "Filename"
    ReportNames.Fields(9).Type = adWChar
    ReportNames.Fields(9).Len = 250
    ReportNames.Fields(10).Name = "Remarks"
    ReportNames.Fields(10).Type = adLongVarWChar
    ReportNames.Fields(11).Name = "Copies"
    ReportNames.Fields(11).Type = adInteger
    ReportNames.Fields(12).Name = "Date Entered"
    ReportNames.Fields(12).Type = adDate
    ReportNames.Fields(13).Name = "Entered By"
    ReportNames.Fields(13).Type = adWChar
    ReportNames.Fields(13).Len = 10
    ReportNames.Fields(14).Name = "Date Updated"
    ReportNames.Fields(14).Type = adDate
    ReportNames.Fields(15).Name = "Updated By"
    ReportNames.Fields(15).Type = adWChar
    ReportNames.Fields(15).Len = 10
    ReportNames.Fields(16).Name = "UseSelectedPrinter"
    ReportNames.Fields(16).Type = adBoolean
    ReportNames.Fields(17).Name = "Default"
    ReportNames.Fields(17).Type = adBoolean

    ReportNames.Indexes(0).Name = "PrimaryKey"
    ReportNames.Indexes(0).Fields(0).Name = "Module"
    ReportNames.Indexes(0).Fields(1).Name = "Report"
    ReportNames.Indexes(0).Fields(2).Name = "Key"
    ReportNames.Indexes(0).PrimaryKey = True
    ReportNames.Indexes(1).Name = "NameKey"
    ReportNames.Indexes(1).Fields(0).Name = "Name"
    ReportNames.Indexes(1).PrimaryKey = False
    ReportNames.Indexes(2).Name = "FilenameKey"
    ReportNames.Indexes(2).Fields(0).Name = "Filename"
    ReportNames.Indexes(2).PrimaryKey = False
    ReportNames.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Reports: an auto-increment Nr key, a 50-character Variable and four 50-character
  ''' labels, Label 0 to Label 3.
  ''' </summary>
  Private Sub SAL_Reports()
    On Error Resume Next
    ReDim Reports.Fields(5)
    ReDim Reports.Indexes(0)
    ReDim Reports.Indexes(0).Fields(0)
    Reports.Name = "Reports"
    Reports.Fields(0).Name = "Nr"
    Reports.Fields(0).Type = adInteger
    Reports.Fields(0).AuotoInc = True
    Reports.Fields(1).Name = "Variable"
    Reports.Fields(1).Type = adWChar
    Reports.Fields(1).Len = 50
    Reports.Fields(2).Name = "Label 0"
    Reports.Fields(2).Type = adWChar
    Reports.Fields(2).Len = 50
    Reports.Fields(3).Name = "Label 1"
    Reports.Fields(3).Type = adWChar
    Reports.Fields(3).Len = 50
    Reports.Fields(4).Name = "Label 2"
    Reports.Fields(4).Type = adWChar
    Reports.Fields(4).Len = 50
    Reports.Fields(5).Name = "Label 3"
    Reports.Fields(5).Type = adWChar
    Reports.Fields(5).Len = 50

    Reports.Indexes(0).Name = "PrimaryKey"
    Reports.Indexes(0).Fields(0).Name = "Nr"
    Reports.Indexes(0).PrimaryKey = True
    Reports.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines the KK code table: the AHV shape with a two-character Code, plus a Percent double as
  ''' in BVG.
  ''' </summary>
  Private Sub SAL_KKCodes()
    On Error Resume Next
    ReDim KKCodes.Fields(4)
    ReDim KKCodes.Indexes(0)
    ReDim KKCodes.Indexes(0).Fields(0)
    KKCodes.Name = "KK"
    KKCodes.Fields(0).Name = "Code"
    KKCodes.Fields(0).Type = adWChar
    KKCodes.Fields(0).Len = 2
    KKCodes.Fields(1).Name = "Description 1"
    KKCodes.Fields(1).Type = adWChar
    KKCodes.Fields(1).Len = 50
    KKCodes.Fields(2).Name = "Description 2"
    KKCodes.Fields(2).Type = adWChar
    KKCodes.Fields(2).Len = 50
    KKCodes.Fields(3).Name = "Description 3"
    KKCodes.Fields(3).Type = adWChar
    KKCodes.Fields(3).Len = 50
    KKCodes.Fields(4).Name = "Percent"
    KKCodes.Fields(4).Type = adDouble

    KKCodes.Indexes(0).Name = "PrimaryKey"
    KKCodes.Indexes(0).Fields(0).Name = "Code"
    KKCodes.Indexes(0).PrimaryKey = True
    KKCodes.SetDefault = False
  End Sub

	''' <summary>
	''' Defines KK Taggeld with the four AHV-style columns. Its two-character Code matches the
	''' length of Employee.EmpKKTaggeld.
	''' </summary>
	Private Sub SAL_KKTaggeldCodes()
    On Error Resume Next
		ReDim KKTaggeldCodes.Fields(3)
    ReDim KKTaggeldCodes.Indexes(0)
    ReDim KKTaggeldCodes.Indexes(0).Fields(0)
    KKTaggeldCodes.Name = "KK Taggeld"
    KKTaggeldCodes.Fields(0).Name = "Code"
    KKTaggeldCodes.Fields(0).Type = adWChar
    KKTaggeldCodes.Fields(0).Len = 2
    KKTaggeldCodes.Fields(1).Name = "Description 1"
    KKTaggeldCodes.Fields(1).Type = adWChar
    KKTaggeldCodes.Fields(1).Len = 50
		KKTaggeldCodes.Fields(2).Name = "Description 2"
    KKTaggeldCodes.Fields(2).Type = adWChar
    KKTaggeldCodes.Fields(2).Len = 50
		KKTaggeldCodes.Fields(3).Name = "Description 3"
    KKTaggeldCodes.Fields(3).Type = adWChar
    KKTaggeldCodes.Fields(3).Len = 50

		KKTaggeldCodes.Indexes(0).Name = "PrimaryKey"
    KKTaggeldCodes.Indexes(0).Fields(0).Name = "Code"
    KKTaggeldCodes.Indexes(0).PrimaryKey = True
    KKTaggeldCodes.SetDefault = False
  End Sub
#End Region
#Region "Annual Statement Tables"
  ''' <summary>
  ''' Defines Transaction Details: 25 columns (bound 24). Rows hold Header, Key, Salary Type, a
  ''' 250-character Description, rate and amount values, display flags, audit columns, BookCode, two
  ''' accounts, four _h numbers, a History Nr and Remarks. Rows are indexed by Nr and by the Header
  ''' and Key pair.
  ''' </summary>
  Private Sub SAL_TrnxDetails()
	' The table name is held in a local and assigned to Name below. The H and DeletedPeriod detail
	' builders use the same 25 columns under other names.
	Dim sSTable = "Transaction Details"
  On Error Resume Next
    ReDim TrnxDetails.Fields(24)
    ReDim TrnxDetails.Indexes(1)
    ReDim TrnxDetails.Indexes(0).Fields(0)
    ' Index 1 is composite (Header, Key), hence bound 1 for its Fields array.
    ReDim TrnxDetails.Indexes(1).Fields(1)
    TrnxDetails.Name = sSTable
    TrnxDetails.Fields(0).Name = "Nr"
    TrnxDetails.Fields(0).Type = adInteger
    TrnxDetails.Fields(0).AuotoInc = True
    TrnxDetails.Fields(1).Name = "Header"
    TrnxDetails.Fields(1).Type = adInteger
    TrnxDetails.Fields(2).Name = "Key"
    TrnxDetails.Fields(2).Type = adInteger
    TrnxDetails.Fields(3).Name = "Salary Type"
    TrnxDetails.Fields(3).Type = adInteger
    TrnxDetails.Fields(4).Name = "Description"
    TrnxDetails.Fields(4).Type = adWChar
    TrnxDetails.Fields(4).Len = 250
    TrnxDetails.Fields(5).Name = "Rate"
    TrnxDetails.Fields(5).Type = adDouble
    TrnxDetails.Fields(6).Name = "Rate %"
    TrnxDetails.Fields(6).Type = adBoolean
    TrnxDetails.Fields(7).Name = "Amount"
    TrnxDetails.Fields(7).Type = adDouble
    TrnxDetails.Fields(8).Name = "Total"
    TrnxDetails.Fields(8).Type = adDouble
    TrnxDetails.Fields(9).Name = "Line Total"
    TrnxDetails.Fields(9).Type = adDouble
    TrnxDetails.Fields(10).Name = "Show Total"
    TrnxDetails.Fields(10).Type = adBoolean
    TrnxDetails.Fields(11).Name = "Show in Report"
    TrnxDetails.Fields(11).Type = adBoolean
    TrnxDetails.Fields(12).Name = "Date Entered"
    TrnxDetails.Fields(12).Type = adDate
    TrnxDetails.Fields(13).Name = "Entered By"
    TrnxDetails.Fields(13).Type = adWChar
    TrnxDetails.Fields(13).Len = 10
    TrnxDetails.Fields(14).Name = "Date Updated"
    TrnxDetails.Fields(14).Type = adDate
    TrnxDetails.Fields(15).Name = "Updated By"
    TrnxDetails.Fields(15).Type = adWChar
    TrnxDetails.Fields(15).Len = 10
    TrnxDetails.Fields(16).Name = "BookCode"
    TrnxDetails.Fields(16).Type = adBoolean
    TrnxDetails.Fields(17).Name = "Account"
    TrnxDetails.Fields(17).Type = adWChar
    TrnxDetails.Fields(17).Len = 20
    TrnxDetails.Fields(18).Name = "Opposite Account"
    TrnxDetails.Fields(18).Type = adWChar
    TrnxDetails.Fields(18).Len = 20
    TrnxDetails.Fields(19).Name = "Grouping_h"
    TrnxDetails.Fields(19).Type = adInteger
    TrnxDetails.Fields(20).Name = "Type_h"
    TrnxDetails.Fields(20).Type = adInteger
    TrnxDetails.Fields(21).Name = "Type 1_h"
    TrnxDetails.Fields(21).Type = adInteger
    TrnxDetails.Fields(22).Name = "Type 2_h"
    TrnxDetails.Fields(22).Type = adInteger
    TrnxDetails.Fields(23).Name = "History Nr"
    TrnxDetails.Fields(23).Type = adInteger
    TrnxDetails.Fields(24).Name = "Remarks"
    TrnxDetails.Fields(24).Type = adWChar
    TrnxDetails.Fields(24).Len = 30

    TrnxDetails.Indexes(0).Name = "PrimaryKey"
    TrnxDetails.Indexes(0).Fields(0).Name = "Nr"
    TrnxDetails.Indexes(0).PrimaryKey = True
    TrnxDetails.Indexes(1).Name = "DisplayKey"
    TrnxDetails.Indexes(1).Fields(0).Name = "Header"
    TrnxDetails.Indexes(1).Fields(1).Name = "Key"
    TrnxDetails.Indexes(1).PrimaryKey = True
    TrnxDetails.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Transaction Header with 25 columns (bound 24). Rows carry Employee and Salary Date,
  ''' vacation and leave balances, gross, net, additional and deduction totals, _B and _L amounts
  ''' named after SUVA, AHV and ALV, a Closed flag and audit columns. These are followed by ALV2_L,
  ''' ALV2_B, AHV Freibetrag, NAHV Pflichtig and BalanceVac.
  ''' </summary>
  Private Sub SAL_TrnxHeader()
	Dim sSTable = "Transaction Header"
  On Error Resume Next
    ReDim TrnxHeader.Fields(24)
    ReDim TrnxHeader.Indexes(2)
    ReDim TrnxHeader.Indexes(0).Fields(0)
    ReDim TrnxHeader.Indexes(1).Fields(1)
    ReDim TrnxHeader.Indexes(2).Fields(1)
    TrnxHeader.Name = sSTable
    TrnxHeader.Fields(0).Name = "Nr"
    TrnxHeader.Fields(0).Type = adInteger
    TrnxHeader.Fields(0).AuotoInc = True
    TrnxHeader.Fields(1).Name = "Salary Date"
    TrnxHeader.Fields(1).Type = adDate
    TrnxHeader.Fields(2).Name = "Employee"
    TrnxHeader.Fields(2).Type = adInteger
    TrnxHeader.Fields(3).Name = "Balance Vacation"
    TrnxHeader.Fields(3).Type = adDouble
    TrnxHeader.Fields(4).Name = "Balance Leave"
    TrnxHeader.Fields(4).Type = adDouble
    TrnxHeader.Fields(5).Name = "Gross"
    TrnxHeader.Fields(5).Type = adDouble
    TrnxHeader.Fields(6).Name = "Net"
    TrnxHeader.Fields(6).Type = adDouble
    TrnxHeader.Fields(7).Name = "Additional"
    TrnxHeader.Fields(7).Type = adDouble
    TrnxHeader.Fields(8).Name = "Deduction"
    TrnxHeader.Fields(8).Type = adDouble
    TrnxHeader.Fields(9).Name = "SUVA_B"
    TrnxHeader.Fields(9).Type = adDouble
    TrnxHeader.Fields(10).Name = "AHV_B"
    TrnxHeader.Fields(10).Type = adDouble
    TrnxHeader.Fields(11).Name = "ALV_B"
    TrnxHeader.Fields(11).Type = adDouble
    TrnxHeader.Fields(12).Name = "SUVA_L"
    TrnxHeader.Fields(12).Type = adDouble
    TrnxHeader.Fields(13).Name = "AHV_L"
    TrnxHeader.Fields(13).Type = adDouble
    TrnxHeader.Fields(14).Name = "ALV_L"
    TrnxHeader.Fields(14).Type = adDouble
    TrnxHeader.Fields(15).Name = "Closed"
    TrnxHeader.Fields(15).Type = adBoolean
    TrnxHeader.Fields(16).Name = "Date Entered"
    TrnxHeader.Fields(16).Type = adDate
    TrnxHeader.Fields(17).Name = "Entered By"
    TrnxHeader.Fields(17).Type = adWChar
    TrnxHeader.Fields(17).Len = 10
    TrnxHeader.Fields(18).Name = "Date Updated"
    TrnxHeader.Fields(18).Type = adDate
    TrnxHeader.Fields(19).Name = "Updated By"
    TrnxHeader.Fields(19).Type = adWChar
    TrnxHeader.Fields(19).Len = 10

		' Indices 20 to 24 follow the audit columns. In H Transaction Header the same five names
		' sit at 21 to 25, because Summary Nr takes index 20 there.
		TrnxHeader.Fields(20).Name = "ALV2_L"
    TrnxHeader.Fields(20).Type = adDouble
    TrnxHeader.Fields(21).Name = "ALV2_B"
		TrnxHeader.Fields(21).Type = adDouble
		TrnxHeader.Fields(22).Name = "AHV Freibetrag"
		TrnxHeader.Fields(22).Type = adDouble
		TrnxHeader.Fields(23).Name = "NAHV Pflichtig"
		TrnxHeader.Fields(23).Type = adDouble
    TrnxHeader.Fields(24).Name = "BalanceVac"
		TrnxHeader.Fields(24).Type = adDouble

		TrnxHeader.Indexes(0).Name = "PrimaryKey"
    TrnxHeader.Indexes(0).Fields(0).Name = "Nr"
    TrnxHeader.Indexes(0).PrimaryKey = True
    ' EmployeeKey and SalaryDateKey use the same two columns in opposite order. One serves lookups
    ' that start from the employee, the other lookups that start from the salary date.
    TrnxHeader.Indexes(1).Name = "EmployeeKey"
    TrnxHeader.Indexes(1).Fields(0).Name = "Employee"
    TrnxHeader.Indexes(1).Fields(1).Name = "Salary Date"
    TrnxHeader.Indexes(1).PrimaryKey = True
    TrnxHeader.Indexes(2).Name = "SalaryDateKey"
    TrnxHeader.Indexes(2).Fields(0).Name = "Salary Date"
    TrnxHeader.Indexes(2).Fields(1).Name = "Employee"
    TrnxHeader.Indexes(2).PrimaryKey = True
    TrnxHeader.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines H Transaction Details with the same columns and indexes as Transaction Details; only
  ''' the table name differs. It fills the HTrnxDetails field that SAL_HTrnxDetailsDeleted also
  ''' fills.
  ''' </summary>
  Private Sub SAL_HTrnxDetails()
    On Error Resume Next
    ReDim HTrnxDetails.Fields(24)
    ReDim HTrnxDetails.Indexes(1)
    ReDim HTrnxDetails.Indexes(0).Fields(0)
    ReDim HTrnxDetails.Indexes(1).Fields(1)
    HTrnxDetails.Name = "H Transaction Details"
    HTrnxDetails.Fields(0).Name = "Nr"
    HTrnxDetails.Fields(0).Type = adInteger
    HTrnxDetails.Fields(0).AuotoInc = True
    HTrnxDetails.Fields(1).Name = "Header"
    HTrnxDetails.Fields(1).Type = adInteger
    HTrnxDetails.Fields(2).Name = "Key"
    HTrnxDetails.Fields(2).Type = adInteger
    HTrnxDetails.Fields(3).Name = "Salary Type"
    HTrnxDetails.Fields(3).Type = adInteger
    HTrnxDetails.Fields(4).Name = "Description"
    HTrnxDetails.Fields(4).Type = adWChar
    HTrnxDetails.Fields(4).Len = 250
    HTrnxDetails.Fields(5).Name = "Rate"
    HTrnxDetails.Fields(5).Type = adDouble
    HTrnxDetails.Fields(6).Name = "Rate %"
    HTrnxDetails.Fields(6).Type = adBoolean
    HTrnxDetails.Fields(7).Name = "Amount"
    HTrnxDetails.Fields(7).Type = adDouble
    HTrnxDetails.Fields(8).Name = "Total"
    HTrnxDetails.Fields(8).Type = adDouble
    HTrnxDetails.Fields(9).Name = "Line Total"
    HTrnxDetails.Fields(9).Type = adDouble
    HTrnxDetails.Fields(10).Name = "Show Total"
    HTrnxDetails.Fields(10).Type = adBoolean
    HTrnxDetails.Fields(11).Name = "Show in Report"
    HTrnxDetails.Fields(11).Type = adBoolean
    HTrnxDetails.Fields(12).Name = "Date Entered"
    HTrnxDetails.Fields(12).Type = adDate
    HTrnxDetails.Fields(13).Name = "Entered By"
    HTrnxDetails.Fields(13).Type = adWChar
    HTrnxDetails.Fields(13).Len = 10
    HTrnxDetails.Fields(14).Name = "Date Updated"
    HTrnxDetails.Fields(14).Type = adDate
    HTrnxDetails.Fields(15).Name = "Updated By"
    HTrnxDetails.Fields(15).Type = adWChar
    HTrnxDetails.Fields(15).Len = 10
    HTrnxDetails.Fields(16).Name = "BookCode"
    HTrnxDetails.Fields(16).Type = adBoolean
    HTrnxDetails.Fields(17).Name = "Account"
    HTrnxDetails.Fields(17).Type = adWChar
    HTrnxDetails.Fields(17).Len = 20
    HTrnxDetails.Fields(18).Name = "Opposite Account"
    HTrnxDetails.Fields(18).Type = adWChar
    HTrnxDetails.Fields(18).Len = 20
    HTrnxDetails.Fields(19).Name = "Grouping_h"
    HTrnxDetails.Fields(19).Type = adInteger
    HTrnxDetails.Fields(20).Name = "Type_h"
    HTrnxDetails.Fields(20).Type = adInteger
    HTrnxDetails.Fields(21).Name = "Type 1_h"
    HTrnxDetails.Fields(21).Type = adInteger
    HTrnxDetails.Fields(22).Name = "Type 2_h"
    HTrnxDetails.Fields(22).Type = adInteger
    HTrnxDetails.Fields(23).Name = "History Nr"
    HTrnxDetails.Fields(23).Type = adInteger
    HTrnxDetails.Fields(24).Name = "Remarks"
    HTrnxDetails.Fields(24).Type = adWChar
    HTrnxDetails.Fields(24).Len = 30

    HTrnxDetails.Indexes(0).Name = "PrimaryKey"
    HTrnxDetails.Indexes(0).Fields(0).Name = "Nr"
    HTrnxDetails.Indexes(0).PrimaryKey = True
    HTrnxDetails.Indexes(1).Name = "DisplayKey"
    HTrnxDetails.Indexes(1).Fields(0).Name = "Header"
    HTrnxDetails.Indexes(1).Fields(1).Name = "Key"
    HTrnxDetails.Indexes(1).PrimaryKey = True
    HTrnxDetails.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines H Transaction Header: the Transaction Header columns with Summary Nr added at index
  ''' 20, giving 26 columns (bound 25), and the same three indexes.
  ''' </summary>
  Private Sub SAL_HTrnxHeader()
	Dim sSTable = "H Transaction Header"
  On Error Resume Next
    ReDim HTrnxHeader.Fields(25)
    ReDim HTrnxHeader.Indexes(2)
    ReDim HTrnxHeader.Indexes(0).Fields(0)
    ReDim HTrnxHeader.Indexes(1).Fields(1)
    ReDim HTrnxHeader.Indexes(2).Fields(1)
    HTrnxHeader.Name = sSTable
    HTrnxHeader.Fields(0).Name = "Nr"
    HTrnxHeader.Fields(0).Type = adInteger
    HTrnxHeader.Fields(0).AuotoInc = True
    HTrnxHeader.Fields(1).Name = "Salary Date"
    HTrnxHeader.Fields(1).Type = adDate
    HTrnxHeader.Fields(2).Name = "Employee"
    HTrnxHeader.Fields(2).Type = adInteger
    HTrnxHeader.Fields(3).Name = "Balance Vacation"
    HTrnxHeader.Fields(3).Type = adDouble
    HTrnxHeader.Fields(4).Name = "Balance Leave"
    HTrnxHeader.Fields(4).Type = adDouble
    HTrnxHeader.Fields(5).Name = "Gross"
    HTrnxHeader.Fields(5).Type = adDouble
    HTrnxHeader.Fields(6).Name = "Net"
    HTrnxHeader.Fields(6).Type = adDouble
    HTrnxHeader.Fields(7).Name = "Additional"
    HTrnxHeader.Fields(7).Type = adDouble
    HTrnxHeader.Fields(8).Name = "Deduction"
    HTrnxHeader.Fields(8).Type = adDouble
    HTrnxHeader.Fields(9).Name = "SUVA_B"
    HTrnxHeader.Fields(9).Type = adDouble
    HTrnxHeader.Fields(10).Name = "AHV_B"
    HTrnxHeader.Fields(10).Type = adDouble
    HTrnxHeader.Fields(11).Name = "ALV_B"
    HTrnxHeader.Fields(11).Type = adDouble
    HTrnxHeader.Fields(12).Name = "SUVA_L"
    HTrnxHeader.Fields(12).Type = adDouble
    HTrnxHeader.Fields(13).Name = "AHV_L"
    HTrnxHeader.Fields(13).Type = adDouble
    HTrnxHeader.Fields(14).Name = "ALV_L"
    HTrnxHeader.Fields(14).Type = adDouble
    HTrnxHeader.Fields(15).Name = "Closed"
    HTrnxHeader.Fields(15).Type = adBoolean
    HTrnxHeader.Fields(16).Name = "Date Entered"
    HTrnxHeader.Fields(16).Type = adDate
    HTrnxHeader.Fields(17).Name = "Entered By"
    HTrnxHeader.Fields(17).Type = adWChar
    HTrnxHeader.Fields(17).Len = 10
    HTrnxHeader.Fields(18).Name = "Date Updated"
    HTrnxHeader.Fields(18).Type = adDate
    HTrnxHeader.Fields(19).Name = "Updated By"
    HTrnxHeader.Fields(19).Type = adWChar
    HTrnxHeader.Fields(19).Len = 10
    ' Summary Nr is the one column Transaction Header lacks. Inserting it here shifts ALV2_L
    ' through BalanceVac up by one index compared with that table.
    HTrnxHeader.Fields(20).Name = "Summary Nr"
    HTrnxHeader.Fields(20).Type = adInteger
    HTrnxHeader.Fields(21).Name = "ALV2_L"
    HTrnxHeader.Fields(21).Type = adDouble
    HTrnxHeader.Fields(22).Name = "ALV2_B"
    HTrnxHeader.Fields(22).Type = adDouble
    HTrnxHeader.Fields(23).Name = "AHV Freibetrag"
    HTrnxHeader.Fields(23).Type = adDouble
    HTrnxHeader.Fields(24).Name = "NAHV Pflichtig"
    HTrnxHeader.Fields(24).Type = adDouble
    HTrnxHeader.Fields(25).Name = "BalanceVac"
    HTrnxHeader.Fields(25).Type = adDouble

    HTrnxHeader.Indexes(0).Name = "PrimaryKey"
    HTrnxHeader.Indexes(0).Fields(0).Name = "Nr"
    HTrnxHeader.Indexes(0).PrimaryKey = True
    HTrnxHeader.Indexes(1).Name = "EmployeeKey"
    HTrnxHeader.Indexes(1).Fields(0).Name = "Employee"
    HTrnxHeader.Indexes(1).Fields(1).Name = "Salary Date"
    HTrnxHeader.Indexes(1).PrimaryKey = True
    HTrnxHeader.Indexes(2).Name = "SalaryDateKey"
    HTrnxHeader.Indexes(2).Fields(0).Name = "Salary Date"
    HTrnxHeader.Indexes(2).Fields(1).Name = "Employee"
    HTrnxHeader.Indexes(2).PrimaryKey = True
    HTrnxHeader.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Annual Table. Rows carry Employee and Salary Type with Empshon, Empname and EmpAHVNum
  ''' columns sized as in Employee, a Salary Date, a Description, one double per calendar month, two
  ''' cumulative values, a Year Total and Grouping: 23 columns (bound 22).
  ''' </summary>
  Private Sub SAL_AnnualTable()
    On Error Resume Next
    ReDim AnnualTable.Fields(22)
    ReDim AnnualTable.Indexes(2)
    ReDim AnnualTable.Indexes(0).Fields(0)
    ReDim AnnualTable.Indexes(1).Fields(0)
    ReDim AnnualTable.Indexes(2).Fields(0)
    AnnualTable.Name = "Annual Table"
    AnnualTable.Fields(0).Name = "Employee"
    AnnualTable.Fields(0).Type = adInteger
    AnnualTable.Fields(1).Name = "Empshon"
    AnnualTable.Fields(1).Type = adWChar
    AnnualTable.Fields(1).Len = 10
    AnnualTable.Fields(2).Name = "Empname"
    AnnualTable.Fields(2).Type = adWChar
    AnnualTable.Fields(2).Len = 50
    AnnualTable.Fields(3).Name = "EmpAHVNum"
    AnnualTable.Fields(3).Type = adWChar
    AnnualTable.Fields(3).Len = 15
    AnnualTable.Fields(4).Name = "Salary Date"
    AnnualTable.Fields(4).Type = adDate
    AnnualTable.Fields(5).Name = "Salary Type"
    AnnualTable.Fields(5).Type = adInteger
    AnnualTable.Fields(6).Name = "Description"
    AnnualTable.Fields(6).Type = adWChar
    AnnualTable.Fields(6).Len = 100
    ' January to December occupy indices 7 to 18 as twelve consecutive doubles. Month m sits at
    ' index m + 6, so June (6) is at 12 and December (12) at 18.
    AnnualTable.Fields(7).Name = "January"
    AnnualTable.Fields(7).Type = adDouble
    AnnualTable.Fields(8).Name = "February"
    AnnualTable.Fields(8).Type = adDouble
    AnnualTable.Fields(9).Name = "March"
    AnnualTable.Fields(9).Type = adDouble
    AnnualTable.Fields(10).Name = "April"
    AnnualTable.Fields(10).Type = adDouble
    AnnualTable.Fields(11).Name = "May"
    AnnualTable.Fields(11).Type = adDouble
    AnnualTable.Fields(12).Name = "June"
    AnnualTable.Fields(12).Type = adDouble
    AnnualTable.Fields(13).Name = "July"
    AnnualTable.Fields(13).Type = adDouble
    AnnualTable.Fields(14).Name = "August"
    AnnualTable.Fields(14).Type = adDouble
    AnnualTable.Fields(15).Name = "September"
    AnnualTable.Fields(15).Type = adDouble
    AnnualTable.Fields(16).Name = "October"
    AnnualTable.Fields(16).Type = adDouble
    AnnualTable.Fields(17).Name = "November"
    AnnualTable.Fields(17).Type = adDouble
    AnnualTable.Fields(18).Name = "December"
    AnnualTable.Fields(18).Type = adDouble
    ' Cumulative 1, Cumulative 2 and Year Total follow the months at indices 19 to 21, and
    ' Grouping ends the row at 22.
    AnnualTable.Fields(19).Name = "Cumulative 1"
    AnnualTable.Fields(19).Type = adDouble
    AnnualTable.Fields(20).Name = "Cumulative 2"
    AnnualTable.Fields(20).Type = adDouble
    AnnualTable.Fields(21).Name = "Year Total"
    AnnualTable.Fields(21).Type = adDouble
    AnnualTable.Fields(22).Name = "Grouping"
    AnnualTable.Fields(22).Type = adInteger

    ' No column is auto-increment and no index is marked primary. All three indexes are
    ' single-column lookups on Salary Type, Employee and Empname.
    AnnualTable.Indexes(0).Name = "SalaryTypeKey"
    AnnualTable.Indexes(0).Fields(0).Name = "Salary Type"
    AnnualTable.Indexes(0).PrimaryKey = False
    AnnualTable.Indexes(1).Name = "EmployeeKey"
    AnnualTable.Indexes(1).Fields(0).Name = "Employee"
    AnnualTable.Indexes(1).PrimaryKey = False
    AnnualTable.Indexes(2).Name = "EmpnameKey"
    AnnualTable.Indexes(2).Fields(0).Name = "Empname"
    AnnualTable.Indexes(2).PrimaryKey = False
    AnnualTable.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Summary Details: auto-increment Nr, Header, Salary Type, a 250-character Description,
  ''' Account with Account Total, entry audit columns and an Opposite Account, nine columns in all
  ''' (bound 8).
  ''' </summary>
  Private Sub SAL_SummaryDetails()
    On Error Resume Next
    ReDim SummaryDetails.Fields(8)
    ReDim SummaryDetails.Indexes(1)
    ReDim SummaryDetails.Indexes(0).Fields(0)
    ReDim SummaryDetails.Indexes(1).Fields(0)
    SummaryDetails.Name = "Summary Details"
    SummaryDetails.Fields(0).Name = "Nr"
    SummaryDetails.Fields(0).Type = adInteger
    SummaryDetails.Fields(0).AuotoInc = True
    SummaryDetails.Fields(1).Name = "Header"
    SummaryDetails.Fields(1).Type = adInteger
    SummaryDetails.Fields(2).Name = "Salary Type"
    SummaryDetails.Fields(2).Type = adInteger
    SummaryDetails.Fields(3).Name = "Description"
    SummaryDetails.Fields(3).Type = adWChar
    SummaryDetails.Fields(3).Len = 250
    SummaryDetails.Fields(4).Name = "Account"
    SummaryDetails.Fields(4).Type = adWChar
    SummaryDetails.Fields(4).Len = 20
    SummaryDetails.Fields(5).Name = "Account Total"
    SummaryDetails.Fields(5).Type = adDouble
    SummaryDetails.Fields(6).Name = "Date Entered"
    SummaryDetails.Fields(6).Type = adDate
    SummaryDetails.Fields(7).Name = "Entered By"
    SummaryDetails.Fields(7).Type = adWChar
    SummaryDetails.Fields(7).Len = 20
    SummaryDetails.Fields(8).Name = "Opposite Account"
    SummaryDetails.Fields(8).Type = adWChar
    SummaryDetails.Fields(8).Len = 20

    SummaryDetails.Indexes(0).Name = "PrimaryKey"
    SummaryDetails.Indexes(0).Fields(0).Name = "Nr"
    SummaryDetails.Indexes(0).PrimaryKey = False
    SummaryDetails.Indexes(1).Name = "DisplayKey"
    SummaryDetails.Indexes(1).Fields(0).Name = "Header"
    SummaryDetails.Indexes(1).PrimaryKey = False
    SummaryDetails.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Summary Header with 19 columns (bound 18). It has an auto-increment Nr key, a Book
  ''' Date, totals for gross, net, additionals and deductions, six _B and _L totals, a Booked flag
  ''' and entry audit columns. It also has the ALV2 and AHV columns found in the transaction
  ''' headers.
  ''' </summary>
  Private Sub SAL_SummaryHeader()
    On Error Resume Next
    ReDim SummaryHeader.Fields(18)
    ReDim SummaryHeader.Indexes(0)
    ReDim SummaryHeader.Indexes(0).Fields(0)
    SummaryHeader.Name = "Summary Header"
    SummaryHeader.Fields(0).Name = "Nr"
    SummaryHeader.Fields(0).Type = adInteger
    SummaryHeader.Fields(0).AuotoInc = True
    SummaryHeader.Fields(1).Name = "Book Date"
    SummaryHeader.Fields(1).Type = adDate
    SummaryHeader.Fields(2).Name = "Gross Total"
    SummaryHeader.Fields(2).Type = adDouble
    SummaryHeader.Fields(3).Name = "Net Total"
    SummaryHeader.Fields(3).Type = adDouble
    SummaryHeader.Fields(4).Name = "Additionals Total"
    SummaryHeader.Fields(4).Type = adDouble
    SummaryHeader.Fields(5).Name = "Deductions Total"
    SummaryHeader.Fields(5).Type = adDouble
    SummaryHeader.Fields(6).Name = "SUVA_B Total"
    SummaryHeader.Fields(6).Type = adDouble
    SummaryHeader.Fields(7).Name = "AHV_B Total"
    SummaryHeader.Fields(7).Type = adDouble
    SummaryHeader.Fields(8).Name = "ALV_B Total"
    SummaryHeader.Fields(8).Type = adDouble
    SummaryHeader.Fields(9).Name = "SUVA_L Total"
    SummaryHeader.Fields(9).Type = adDouble
    SummaryHeader.Fields(10).Name = "AHV_L Total"
    SummaryHeader.Fields(10).Type = adDouble
    SummaryHeader.Fields(11).Name = "ALV_L Total"
    SummaryHeader.Fields(11).Type = adDouble
    SummaryHeader.Fields(12).Name = "Booked"
    SummaryHeader.Fields(12).Type = adBoolean
    SummaryHeader.Fields(13).Name = "Date Entered"
    SummaryHeader.Fields(13).Type = adDate
    SummaryHeader.Fields(14).Name = "Entered By"
    SummaryHeader.Fields(14).Type = adWChar
    SummaryHeader.Fields(14).Len = 10
    SummaryHeader.Fields(15).Name = "ALV2_L"
    SummaryHeader.Fields(15).Type = adDouble
    SummaryHeader.Fields(16).Name = "ALV2_B"
    SummaryHeader.Fields(16).Type = adDouble
    SummaryHeader.Fields(17).Name = "AHV Freibetrag"
    SummaryHeader.Fields(17).Type = adDouble
    SummaryHeader.Fields(18).Name = "NAHV Pflichtig"
    SummaryHeader.Fields(18).Type = adDouble

    SummaryHeader.Indexes(0).Name = "PrimaryKey"
    SummaryHeader.Indexes(0).Fields(0).Name = "Nr"
    SummaryHeader.Indexes(0).PrimaryKey = True
    SummaryHeader.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Salary Info with 25 columns (bound 24). It holds retirement ages, maximum salaries and
  ''' employee and employer premiums for columns named after AHV, ALV, ALV2 and SUVA, several
  ''' reference numbers, payment account data, a Bank Payment flag, a Year and a BranchID.
  ''' </summary>
  Private Sub SAL_SalaryInfo()
    On Error Resume Next
    ReDim SalaryInfo.Fields(24)
    ReDim SalaryInfo.Indexes(1)
    ReDim SalaryInfo.Indexes(0).Fields(0)
    ReDim SalaryInfo.Indexes(1).Fields(0)
    SalaryInfo.Name = "Salary Info"
    SalaryInfo.Fields(0).Name = "Nr"
    SalaryInfo.Fields(0).Type = adInteger
    SalaryInfo.Fields(0).AuotoInc = True
    SalaryInfo.Fields(1).Name = "ABR Nr"
    SalaryInfo.Fields(1).Type = adWChar
    SalaryInfo.Fields(1).Len = 20
    SalaryInfo.Fields(2).Name = "Retirement Male"
    SalaryInfo.Fields(2).Type = adInteger
    SalaryInfo.Fields(3).Name = "Retirement Female"
    SalaryInfo.Fields(3).Type = adInteger
    SalaryInfo.Fields(4).Name = "AHV Max Salary"
    SalaryInfo.Fields(4).Type = adDouble
    SalaryInfo.Fields(5).Name = "AHV Premium EE"
    SalaryInfo.Fields(5).Type = adDouble
    SalaryInfo.Fields(6).Name = "AHV Premium ER"
    SalaryInfo.Fields(6).Type = adDouble
    SalaryInfo.Fields(7).Name = "ALV Max Salary"
    SalaryInfo.Fields(7).Type = adDouble
    SalaryInfo.Fields(8).Name = "ALV Premium EE"
    SalaryInfo.Fields(8).Type = adDouble
    SalaryInfo.Fields(9).Name = "ALV Premium ER"
    SalaryInfo.Fields(9).Type = adDouble
    SalaryInfo.Fields(10).Name = "SUVA Max Salary"
    SalaryInfo.Fields(10).Type = adDouble
    SalaryInfo.Fields(11).Name = "SUVA NBU Male"
    SalaryInfo.Fields(11).Type = adDouble
    SalaryInfo.Fields(12).Name = "SUVA NBU Female"
    SalaryInfo.Fields(12).Type = adDouble
    SalaryInfo.Fields(13).Name = "SUVA Nr"
    SalaryInfo.Fields(13).Type = adWChar
    SalaryInfo.Fields(13).Len = 20
    SalaryInfo.Fields(14).Name = "KK Nr"
    SalaryInfo.Fields(14).Type = adWChar
    SalaryInfo.Fields(14).Len = 20
    SalaryInfo.Fields(15).Name = "AHV Age"
    SalaryInfo.Fields(15).Type = adInteger
    SalaryInfo.Fields(16).Name = "ALV2 Max Salary"
    SalaryInfo.Fields(16).Type = adDouble
    SalaryInfo.Fields(17).Name = "ALV2 Premium EE"
    SalaryInfo.Fields(17).Type = adDouble
    SalaryInfo.Fields(18).Name = "ALV2 Premium ER"
    SalaryInfo.Fields(18).Type = adDouble
    SalaryInfo.Fields(19).Name = "PC Nr"
    SalaryInfo.Fields(19).Type = adWChar
    SalaryInfo.Fields(19).Len = 20
    SalaryInfo.Fields(20).Name = "BC Nr"
    SalaryInfo.Fields(20).Type = adInteger
    SalaryInfo.Fields(21).Name = "BA Nr"
    SalaryInfo.Fields(21).Type = adWChar
    SalaryInfo.Fields(21).Len = 24
    SalaryInfo.Fields(22).Name = "Bank Payment"
    SalaryInfo.Fields(22).Type = adBoolean
    SalaryInfo.Fields(23).Name = "Year"
    SalaryInfo.Fields(23).Type = adInteger
    SalaryInfo.Fields(24).Name = "BranchID"
    SalaryInfo.Fields(24).Type = adInteger

    SalaryInfo.Indexes(0).Name = "PrimaryKey"
    SalaryInfo.Indexes(0).Fields(0).Name = "Nr"
    SalaryInfo.Indexes(0).PrimaryKey = True
    ' YearKey is not primary, so Nr remains the identity of a row and Year serves only as a lookup
    ' column.
    SalaryInfo.Indexes(1).Name = "YearKey"
    SalaryInfo.Indexes(1).Fields(0).Name = "Year"
    SalaryInfo.Indexes(1).PrimaryKey = False
    SalaryInfo.SetDefault = False
  End Sub

	''' <summary>
	''' Defines Salary Headers, keyed by the Salary Period date alone, with a Voucher Nr and a
	''' 30-character Voucher Text.
	''' </summary>
	Private Sub SAL_SalaryHeaders()
		On Error Resume Next
    ReDim SalaryHeaders.Fields(2)
    ReDim SalaryHeaders.Indexes(0)
    ReDim SalaryHeaders.Indexes(0).Fields(0)
    SalaryHeaders.Name = "Salary Headers"
    SalaryHeaders.Fields(0).Name = "Salary Period"
    SalaryHeaders.Fields(0).Type = adDate
    SalaryHeaders.Fields(1).Name = "Voucher Nr"
    SalaryHeaders.Fields(1).Type = adInteger
    SalaryHeaders.Fields(2).Name = "Voucher Text"
    SalaryHeaders.Fields(2).Type = adWChar
    SalaryHeaders.Fields(2).Len = 30

    SalaryHeaders.Indexes(0).Name = "PrimaryKey"
    SalaryHeaders.Indexes(0).Fields(0).Name = "Salary Period"
    SalaryHeaders.Indexes(0).PrimaryKey = True
    SalaryHeaders.SetDefault = False
	End Sub

	''' <summary>
	''' Defines Booked Payments: the Salary Headers columns plus Book Date, Voucher Date and two
	''' 10-character accounts, again keyed by Salary Period alone.
	''' </summary>
	Private Sub SAL_BookedPayments()
		On Error Resume Next
		ReDim BookedPayments.Fields(6)
    ReDim BookedPayments.Indexes(0)
    ReDim BookedPayments.Indexes(0).Fields(0)
    BookedPayments.Name = "Booked Payments"
    BookedPayments.Fields(0).Name = "Salary Period"
    BookedPayments.Fields(0).Type = adDate
    BookedPayments.Fields(1).Name = "Voucher Nr"
		BookedPayments.Fields(1).Type = adInteger
    BookedPayments.Fields(2).Name = "Voucher Text"
    BookedPayments.Fields(2).Type = adWChar
    BookedPayments.Fields(2).Len = 30
		BookedPayments.Fields(3).Name = "Book Date"
		BookedPayments.Fields(3).Type = adDate
    BookedPayments.Fields(4).Name = "Voucher Date"
    BookedPayments.Fields(4).Type = adDate
		BookedPayments.Fields(5).Name = "Account"
		BookedPayments.Fields(5).Type = adWChar
		BookedPayments.Fields(5).Len = 10
		BookedPayments.Fields(6).Name = "Opposite Account"
		BookedPayments.Fields(6).Type = adWChar
		BookedPayments.Fields(6).Len = 10

    BookedPayments.Indexes(0).Name = "PrimaryKey"
    BookedPayments.Indexes(0).Fields(0).Name = "Salary Period"
    BookedPayments.Indexes(0).PrimaryKey = True
    BookedPayments.SetDefault = False
	End Sub

  ''' <summary>
  ''' Defines TaxStatement Header, keyed by Employee. Five fixed columns (Employee, Short Name,
  ''' Name, Adraddr1, Gender) are followed by TextField and CheckField columns placed by index
  ''' arithmetic in two loops. MemoField is assigned to index 25, within an array of bound 25.
  ''' </summary>
  Private Sub SAL_TaxStatementHeader()
    On Error Resume Next
    Dim sFieldname As String = String.Empty
		Dim iCounter As Short
		Dim nTextfields As Short

		' nTextfields is the upper bound of both loops below, which start at 0.
		nTextfields = 10
    ReDim TaxStatementHeader.Fields(25)
    ReDim TaxStatementHeader.Indexes(0)
    ReDim TaxStatementHeader.Indexes(0).Fields(0)
    TaxStatementHeader.Name = "TaxStatement Header"
    TaxStatementHeader.Fields(0).Name = "Employee"
    TaxStatementHeader.Fields(0).Type = adInteger
    TaxStatementHeader.Fields(1).Name = "Short Name"
    TaxStatementHeader.Fields(1).Type = adWChar
    TaxStatementHeader.Fields(1).Len = 10
    TaxStatementHeader.Fields(2).Name = "Name"
    TaxStatementHeader.Fields(2).Type = adWChar
    TaxStatementHeader.Fields(2).Len = 50
    TaxStatementHeader.Fields(3).Name = "Adraddr1"
    TaxStatementHeader.Fields(3).Type = adWChar
    TaxStatementHeader.Fields(3).Len = 30
    TaxStatementHeader.Fields(4).Name = "Gender"
    TaxStatementHeader.Fields(4).Type = adBoolean
    ' The column index is 4 + iCounter + 1. iCounter 0 writes index 5 as TextField0, and iCounter
    ' 10 writes index 15 as TextField10, each 50 characters.
    For iCounter = 0 To nTextfields
      sFieldname = "TextField" & CStr(iCounter)
      TaxStatementHeader.Fields(4 + iCounter + 1).Name = sFieldname
      TaxStatementHeader.Fields(4 + iCounter + 1).Type = adWChar
      TaxStatementHeader.Fields(4 + iCounter + 1).Len = 50
    Next iCounter
    For iCounter = 0 To nTextfields
      sFieldname = "CheckField" & CStr(iCounter)
      TaxStatementHeader.Fields(14 + iCounter + 1).Name = sFieldname
      TaxStatementHeader.Fields(14 + iCounter + 1).Type = adBoolean
    Next iCounter
    TaxStatementHeader.Fields(25).Name = "MemoField"
    TaxStatementHeader.Fields(25).Type = adLongVarWChar

    TaxStatementHeader.Indexes(0).Name = "PrimaryKey"
    TaxStatementHeader.Indexes(0).Fields(0).Name = "Employee"
    TaxStatementHeader.Indexes(0).PrimaryKey = True
    TaxStatementHeader.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines TaxStatement Details: an auto-increment Key primary key plus Employee, Salary Type, a
  ''' 100-character Description and a Value double.
  ''' </summary>
  Private Sub SAL_TaxStatementDetails()
    On Error Resume Next
    ReDim TaxStatementDetails.Fields(4)
    ReDim TaxStatementDetails.Indexes(0)
    ReDim TaxStatementDetails.Indexes(0).Fields(0)
    TaxStatementDetails.Name = "TaxStatement Details"
    TaxStatementDetails.Fields(0).Name = "Key"
    TaxStatementDetails.Fields(0).Type = adInteger
    TaxStatementDetails.Fields(0).AuotoInc = True
    TaxStatementDetails.Fields(1).Name = "Employee"
    TaxStatementDetails.Fields(1).Type = adInteger
    TaxStatementDetails.Fields(2).Name = "Salary Type"
    TaxStatementDetails.Fields(2).Type = adInteger
    TaxStatementDetails.Fields(3).Name = "Description"
    TaxStatementDetails.Fields(3).Type = adWChar
    TaxStatementDetails.Fields(3).Len = 100
    TaxStatementDetails.Fields(4).Name = "Value"
    TaxStatementDetails.Fields(4).Type = adDouble

    TaxStatementDetails.Indexes(0).Name = "PrimaryKey"
    TaxStatementDetails.Indexes(0).Fields(0).Name = "Key"
    TaxStatementDetails.Indexes(0).PrimaryKey = True
    TaxStatementDetails.SetDefault = False
	End Sub

	''' <summary>
	''' Defines the TempSalWiz1 layout under the name sName. Columns are an auto-increment Key,
	''' Type, Nr, Salary Date, Employee, Net Pay and Pay Date, then E-prefixed account columns with
	''' an E Pay to Bank flag, Details, and the unprefixed PC Account, BC Nr and Bank Account. Two
	''' branch ids close the row, 17 columns in all (bound 16).
	''' </summary>
	Private Sub SAL_TempSalWiz1(ByVal sName As String)
		On Error Resume Next
    ReDim TempSalWiz1.Fields(16)
    ReDim TempSalWiz1.Indexes(0)
    ReDim TempSalWiz1.Indexes(0).Fields(0)
    ' sName comes from the sTable argument of CreateTempTable, so tables with this layout can be
    ' created under different names.
    TempSalWiz1.Name = sName
    TempSalWiz1.Fields(0).Name = "Key"
    TempSalWiz1.Fields(0).Type = adInteger
    TempSalWiz1.Fields(0).AuotoInc = True
    TempSalWiz1.Fields(1).Name = "Type"
    TempSalWiz1.Fields(1).Type = adInteger
    TempSalWiz1.Fields(2).Name = "Nr"
    TempSalWiz1.Fields(2).Type = adInteger
    TempSalWiz1.Fields(3).Name = "Salary Date"
    TempSalWiz1.Fields(3).Type = adDate
    TempSalWiz1.Fields(4).Name = "Employee"
    TempSalWiz1.Fields(4).Type = adInteger
    TempSalWiz1.Fields(5).Name = "Net Pay"
    TempSalWiz1.Fields(5).Type = adDouble
    TempSalWiz1.Fields(6).Name = "Pay Date"
    TempSalWiz1.Fields(6).Type = adDate
    TempSalWiz1.Fields(7).Name = "E PC Account"
    TempSalWiz1.Fields(7).Type = adWChar
    TempSalWiz1.Fields(7).Len = 50
    TempSalWiz1.Fields(8).Name = "E BC Nr"
    TempSalWiz1.Fields(8).Type = adInteger
    TempSalWiz1.Fields(9).Name = "E Bank Account"
    TempSalWiz1.Fields(9).Type = adWChar
    TempSalWiz1.Fields(9).Len = 27
		TempSalWiz1.Fields(10).Name = "E Pay to Bank"
    TempSalWiz1.Fields(10).Type = adBoolean

    TempSalWiz1.Fields(11).Name = "Details"
    TempSalWiz1.Fields(11).Type = adWChar
    TempSalWiz1.Fields(11).Len = 120
    TempSalWiz1.Fields(12).Name = "PC Account"
    TempSalWiz1.Fields(12).Type = adWChar
    TempSalWiz1.Fields(12).Len = 9
    TempSalWiz1.Fields(13).Name = "BC Nr"
    TempSalWiz1.Fields(13).Type = adInteger
    TempSalWiz1.Fields(14).Name = "Bank Account"
    TempSalWiz1.Fields(14).Type = adWChar
    TempSalWiz1.Fields(14).Len = 27
		' EBranchID and BranchID follow the same pairing of E-prefixed and unprefixed columns as
		' the account columns above.
		TempSalWiz1.Fields(15).Name = "EBranchID"
		TempSalWiz1.Fields(15).Type = adInteger
    TempSalWiz1.Fields(16).Name = "BranchID"
    TempSalWiz1.Fields(16).Type = adInteger

    TempSalWiz1.Indexes(0).Name = "PrimaryKey"
    TempSalWiz1.Indexes(0).Fields(0).Name = "Key"
    TempSalWiz1.Indexes(0).PrimaryKey = True
    TempSalWiz1.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines Salary Base: integer SalCode and SalBase columns with audit columns. The pair forms
  ''' the primary key, and each column also has its own index.
  ''' </summary>
  Private Sub SAL_SalBase()
    On Error Resume Next
    ReDim SalBase.Fields(5)
    ReDim SalBase.Indexes(2)
    ' Index 0 holds two columns, so its Fields bound is 1. The single-column indexes 1 and 2 use
    ' bound 0.
    ReDim SalBase.Indexes(0).Fields(1)
    ReDim SalBase.Indexes(1).Fields(0)
    ReDim SalBase.Indexes(2).Fields(0)
    SalBase.Name = "Salary Base"

    SalBase.Fields(0).Name = "SalCode"
    SalBase.Fields(0).Type = adInteger
    SalBase.Fields(1).Name = "SalBase"
    SalBase.Fields(1).Type = adInteger
    SalBase.Fields(2).Name = "Date Entered"
    SalBase.Fields(2).Type = adDate
    SalBase.Fields(3).Name = "Entered By"
    SalBase.Fields(3).Type = adWChar
    SalBase.Fields(3).Len = 10
    SalBase.Fields(4).Name = "Date Updated"
    SalBase.Fields(4).Type = adDate
    SalBase.Fields(5).Name = "Updated By"
    SalBase.Fields(5).Type = adWChar
    SalBase.Fields(5).Len = 10

    SalBase.Indexes(0).Name = "PrimaryKey"
    SalBase.Indexes(0).Fields(0).Name = "SalCode"
    SalBase.Indexes(0).Fields(1).Name = "SalBase"
    SalBase.Indexes(0).PrimaryKey = True

    SalBase.Indexes(1).Name = "SalCodeKey"
    SalBase.Indexes(1).Fields(0).Name = "SalCode"
    SalBase.Indexes(1).PrimaryKey = False

    SalBase.Indexes(2).Name = "SalBaseKey"
    SalBase.Indexes(2).Fields(0).Name = "SalBase"
    SalBase.Indexes(2).PrimaryKey = False
    SalBase.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines TaxID: an auto-increment Nr key and a six-character Tax_ID value.
  ''' </summary>
  Private Sub SAL_TaxID()
    On Error Resume Next
    ReDim TaxID.Fields(1)
    ReDim TaxID.Indexes(0)
    ReDim TaxID.Indexes(0).Fields(0)
    TaxID.Name = "TaxID"
    TaxID.Fields(0).Name = "Nr"
    TaxID.Fields(0).Type = adInteger
    TaxID.Fields(0).AuotoInc = True
    TaxID.Fields(1).Name = "Tax_ID"
    TaxID.Fields(1).Type = adWChar
    TaxID.Fields(1).Len = 6

    TaxID.Indexes(0).Name = "PrimaryKey"
    TaxID.Indexes(0).Fields(0).Name = "Nr"
    TaxID.Indexes(0).PrimaryKey = True
    TaxID.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines TaxStatement Header2, keyed by Employee, with the same fixed columns as TaxStatement
  ''' Header and loops starting at 1. TextField1 to TextField10 sit at indices 5 to 14, CheckField1
  ''' to CheckField10 at 15 to 24, and MemoField at 25: 26 columns in all.
  ''' </summary>
  Private Sub SAL_TaxStatementHeader2()
    On Error Resume Next
    Dim sFieldname As String = String.Empty
    Dim iCounter As Short
    Dim nTextfields As Short

    ' nTextfields is 10, which with loops from 1 gives ten text and ten check columns.
    nTextfields = 10
    ReDim TaxStatementHeader2.Fields(25)
    ReDim TaxStatementHeader2.Indexes(0)
    ReDim TaxStatementHeader2.Indexes(0).Fields(0)
    TaxStatementHeader2.Name = "TaxStatement Header2"
    TaxStatementHeader2.Fields(0).Name = "Employee"
    TaxStatementHeader2.Fields(0).Type = adInteger
    TaxStatementHeader2.Fields(1).Name = "Short Name"
    TaxStatementHeader2.Fields(1).Type = adWChar
    TaxStatementHeader2.Fields(1).Len = 10
    TaxStatementHeader2.Fields(2).Name = "Name"
    TaxStatementHeader2.Fields(2).Type = adWChar
    TaxStatementHeader2.Fields(2).Len = 50
    TaxStatementHeader2.Fields(3).Name = "Adraddr1"
    TaxStatementHeader2.Fields(3).Type = adWChar
    TaxStatementHeader2.Fields(3).Len = 30
    TaxStatementHeader2.Fields(4).Name = "Gender"
    TaxStatementHeader2.Fields(4).Type = adBoolean
    ' The index is 4 + iCounter. iCounter 1 gives index 5 (TextField1) and iCounter 10 gives index
    ' 14 (TextField10).
    For iCounter = 1 To nTextfields
      sFieldname = "TextField" & CStr(iCounter)
      TaxStatementHeader2.Fields(4 + iCounter).Name = sFieldname
      TaxStatementHeader2.Fields(4 + iCounter).Type = adWChar
      TaxStatementHeader2.Fields(4 + iCounter).Len = 50
    Next iCounter
    ' The index is 14 + iCounter. iCounter 1 gives index 15 (CheckField1) and iCounter 10 gives
    ' index 24 (CheckField10), leaving index 25 for MemoField.
    For iCounter = 1 To nTextfields
      sFieldname = "CheckField" & CStr(iCounter)
      TaxStatementHeader2.Fields(14 + iCounter).Name = sFieldname
      TaxStatementHeader2.Fields(14 + iCounter).Type = adBoolean
    Next iCounter
    ' The ReDim bound of 25 equals 4 + 2 × nTextfields + 1 = 4 + 20 + 1. Raising nTextfields
    ' without raising that bound would make the loops index past the array, and On Error Resume
    ' Next would skip those assignments without notice.
    TaxStatementHeader2.Fields(25).Name = "MemoField"
    TaxStatementHeader2.Fields(25).Type = adLongVarWChar

    TaxStatementHeader2.Indexes(0).Name = "PrimaryKey"
    TaxStatementHeader2.Indexes(0).Fields(0).Name = "Employee"
    TaxStatementHeader2.Indexes(0).PrimaryKey = True
    TaxStatementHeader2.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines TaxStatement Details2: an auto-increment Key primary key, Employee, a Value double and
  ''' a six-character Tax_ID. Tax_ID takes the place of the Salary Type and Description columns of
  ''' TaxStatement Details.
  ''' </summary>
  Private Sub SAL_TaxStatementDetails2()
    On Error Resume Next
    ReDim TaxStatementDetails2.Fields(3)
    ReDim TaxStatementDetails2.Indexes(0)
    ReDim TaxStatementDetails2.Indexes(0).Fields(0)
    TaxStatementDetails2.Name = "TaxStatement Details2"
    TaxStatementDetails2.Fields(0).Name = "Key"
    TaxStatementDetails2.Fields(0).Type = adInteger
    TaxStatementDetails2.Fields(0).AuotoInc = True
    TaxStatementDetails2.Fields(1).Name = "Employee"
    TaxStatementDetails2.Fields(1).Type = adInteger
    TaxStatementDetails2.Fields(2).Name = "Value"
    TaxStatementDetails2.Fields(2).Type = adDouble
    TaxStatementDetails2.Fields(3).Name = "Tax_ID"
    TaxStatementDetails2.Fields(3).Type = adWChar
    TaxStatementDetails2.Fields(3).Len = 6

    TaxStatementDetails2.Indexes(0).Name = "PrimaryKey"
    TaxStatementDetails2.Indexes(0).Fields(0).Name = "Key"
    TaxStatementDetails2.Indexes(0).PrimaryKey = True
    TaxStatementDetails2.SetDefault = False
	End Sub

	''' <summary>
	''' Defines Holiday_Details. It has an auto-increment Nr key, an integer TypeNr, a 100-character
	''' HldyName, a 250-character HldyDescription, a DateFrm and DateTo range, a Date Entered, and
	''' Acquired and Deductable flags. Holiday1, and the first nine columns of HolidayEmpYear, use
	''' the same column names and types.
	''' </summary>
	Private Sub SAL_HolidayDetails()
		On Error Resume Next
		' Bound 8 gives nine columns, indices 0 to 8.
		ReDim HolidayDetails.Fields(8)
		ReDim HolidayDetails.Indexes(0)
		ReDim HolidayDetails.Indexes(0).Fields(0)
		HolidayDetails.Name = "Holiday_Details"

		HolidayDetails.Fields(0).Name = "Nr"
		HolidayDetails.Fields(0).Type = adInteger
		HolidayDetails.Fields(0).AuotoInc = True
		HolidayDetails.Fields(1).Name = "TypeNr"
		HolidayDetails.Fields(1).Type = adInteger
		HolidayDetails.Fields(2).Name = "HldyName"
		HolidayDetails.Fields(2).Type = adWChar
		HolidayDetails.Fields(2).Len = 100
		HolidayDetails.Fields(3).Name = "HldyDescription"
		HolidayDetails.Fields(3).Type = adWChar
		HolidayDetails.Fields(3).Len = 250
		HolidayDetails.Fields(4).Name = "DateFrm"
    HolidayDetails.Fields(4).Type = adDate
    HolidayDetails.Fields(5).Name = "DateTo"
    HolidayDetails.Fields(5).Type = adDate
    HolidayDetails.Fields(6).Name = "Date Entered"
    HolidayDetails.Fields(6).Type = adDate
		HolidayDetails.Fields(7).Name = "Acquired"
		HolidayDetails.Fields(7).Type = adBoolean
		HolidayDetails.Fields(8).Name = "Deductable"
		HolidayDetails.Fields(8).Type = adBoolean

		HolidayDetails.Indexes(0).Name = "PrimaryKey"
		HolidayDetails.Indexes(0).Fields(0).Name = "Nr"
		HolidayDetails.Indexes(0).PrimaryKey = True
		HolidayDetails.SetDefault = False
	End Sub

	''' <summary>
	''' Defines Holiday_Employee: an Nr primary key, an integer HldyNum, an integer Emnum and a
	''' 100-character Name. Holiday2 has the same columns.
	''' </summary>
	Private Sub SAL_HolidayEmployee()
		On Error Resume Next
		ReDim HolidayEmployee.Fields(3)
		ReDim HolidayEmployee.Indexes(0)
		ReDim HolidayEmployee.Indexes(0).Fields(0)
		HolidayEmployee.Name = "Holiday_Employee"

		HolidayEmployee.Fields(0).Name = "Nr"
		HolidayEmployee.Fields(0).Type = adInteger
		HolidayEmployee.Fields(0).AuotoInc = True
		HolidayEmployee.Fields(1).Name = "HldyNum"
		HolidayEmployee.Fields(1).Type = adInteger
		HolidayEmployee.Fields(0).AuotoInc = False
		HolidayEmployee.Fields(2).Name = "Emnum"
		HolidayEmployee.Fields(2).Type = adInteger
		HolidayEmployee.Fields(3).Name = "Name"
		HolidayEmployee.Fields(3).Type = adWChar
		HolidayEmployee.Fields(3).Len = 100

		HolidayEmployee.Indexes(0).Name = "PrimaryKey"
		HolidayEmployee.Indexes(0).Fields(0).Name = "Nr"
		HolidayEmployee.Indexes(0).PrimaryKey = True
		HolidayEmployee.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines HolidayType: an auto-increment Nr key plus the 100-character text columns Hldyname and
  ''' HldyColor.
  ''' </summary>
  Private Sub SAL_HolidayType()
    On Error Resume Next
    ReDim HolidayType.Fields(2)
    ReDim HolidayType.Indexes(0)
    ReDim HolidayType.Indexes(0).Fields(0)
    HolidayType.Name = "HolidayType"

    HolidayType.Fields(0).Name = "Nr"
    HolidayType.Fields(0).Type = adInteger
    HolidayType.Fields(0).AuotoInc = True
    HolidayType.Fields(1).Name = "Hldyname"
    HolidayType.Fields(1).Type = adWChar
    HolidayType.Fields(1).Len = 100
    HolidayType.Fields(2).Name = "HldyColor"
    HolidayType.Fields(2).Type = adWChar
    HolidayType.Fields(2).Len = 100

    HolidayType.Indexes(0).Name = "PrimaryKey"
    HolidayType.Indexes(0).Fields(0).Name = "Nr"
    HolidayType.Indexes(0).PrimaryKey = True
    HolidayType.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines the Holiday1 table, column for column the same as Holiday_Details but under its own
  ''' fixed name. CreateTempTable builds it.
  ''' </summary>
  Private Sub SAL_Holiday1()
    On Error Resume Next
    ReDim Holiday1.Fields(8)
    ReDim Holiday1.Indexes(0)
    ReDim Holiday1.Indexes(0).Fields(0)
    Holiday1.Name = "Holiday1"

    Holiday1.Fields(0).Name = "Nr"
    Holiday1.Fields(0).Type = adInteger
    Holiday1.Fields(0).AuotoInc = True
    Holiday1.Fields(1).Name = "TypeNr"
    Holiday1.Fields(1).Type = adInteger
    Holiday1.Fields(2).Name = "HldyName"
    Holiday1.Fields(2).Type = adWChar
    Holiday1.Fields(2).Len = 100
    Holiday1.Fields(3).Name = "HldyDescription"
    Holiday1.Fields(3).Type = adWChar
    Holiday1.Fields(3).Len = 250
    Holiday1.Fields(4).Name = "DateFrm"
    Holiday1.Fields(4).Type = adDate
    Holiday1.Fields(5).Name = "DateTo"
    Holiday1.Fields(5).Type = adDate
    Holiday1.Fields(6).Name = "Date Entered"
    Holiday1.Fields(6).Type = adDate
    Holiday1.Fields(7).Name = "Acquired"
    Holiday1.Fields(7).Type = adBoolean
    Holiday1.Fields(8).Name = "Deductable"
    Holiday1.Fields(8).Type = adBoolean

    Holiday1.Indexes(0).Name = "PrimaryKey"
    Holiday1.Indexes(0).Fields(0).Name = "Nr"
    Holiday1.Indexes(0).PrimaryKey = True
    Holiday1.SetDefault = False
  End Sub

	''' <summary>
	''' Defines the Holiday2 table with the columns of Holiday_Employee and an auto-increment Nr.
	''' CreateTempTable builds it.
	''' </summary>
	Private Sub SAL_Holiday2()
    On Error Resume Next
    ReDim Holiday2.Fields(3)
    ReDim Holiday2.Indexes(0)
    ReDim Holiday2.Indexes(0).Fields(0)
    Holiday2.Name = "Holiday2"

    Holiday2.Fields(0).Name = "Nr"
    Holiday2.Fields(0).Type = adInteger
    Holiday2.Fields(0).AuotoInc = True
    Holiday2.Fields(1).Name = "HldyNum"
    Holiday2.Fields(1).Type = adInteger
    Holiday2.Fields(2).Name = "Emnum"
    Holiday2.Fields(2).Type = adInteger
    Holiday2.Fields(3).Name = "Name"
    Holiday2.Fields(3).Type = adWChar
    Holiday2.Fields(3).Len = 100

    Holiday2.Indexes(0).Name = "PrimaryKey"
    Holiday2.Indexes(0).Fields(0).Name = "Nr"
    Holiday2.Indexes(0).PrimaryKey = True
    Holiday2.SetDefault = False
	End Sub

	''' <summary>
	''' Defines HolidayCal: Emnum (auto-increment), Name, HldyNum, Month and Year, followed by one
	''' 50-character text column per day number, D1 to D31. CreateTempTable builds it.
	''' </summary>
	Private Sub SAL_HolidayCal()
		On Error Resume Next
		Dim sFieldname As String = String.Empty
		Dim iCounter As Short
		Dim nDays As Short

		' nDays is 31, which fixes the number of day columns generated by the loop below.
		nDays = 31
		' Bound 35 equals the four fixed indices (0 to 4) plus 31 day columns, so the last day
		' column lands on index 35.
		ReDim HolidayCal.Fields(35)
		ReDim HolidayCal.Indexes(0)
		ReDim HolidayCal.Indexes(0).Fields(0)
		HolidayCal.Name = "HolidayCal"

    HolidayCal.Fields(0).Name = "Emnum"
    HolidayCal.Fields(0).Type = adInteger
    HolidayCal.Fields(0).AuotoInc = True
    HolidayCal.Fields(1).Name = "Name"
    HolidayCal.Fields(1).Type = adWChar
    HolidayCal.Fields(1).Len = 100
    HolidayCal.Fields(2).Name = "HldyNum"
    HolidayCal.Fields(2).Type = adInteger
		HolidayCal.Fields(3).Name = "Month"
		HolidayCal.Fields(3).Type = adInteger
		HolidayCal.Fields(4).Name = "Year"
		HolidayCal.Fields(4).Type = adInteger


		' The index is 4 + iCounter, so D1 is at index 5, D15 at 19 and D31 at 35.
		For iCounter = 1 To nDays
			sFieldname = "D" & CStr(iCounter)
			HolidayCal.Fields(4 + iCounter).Name = sFieldname
			HolidayCal.Fields(4 + iCounter).Type = adWChar
			HolidayCal.Fields(4 + iCounter).Len = 50
		Next iCounter

		HolidayCal.SetDefault = False
	End Sub

  ''' <summary>
  ''' Defines HolidayEmpYear: the nine Holiday_Details columns followed by EmNum and a 100-character
  ''' Name. That gives 11 columns (bound 10), keyed by Nr.
  ''' </summary>
  Private Sub SAL_HolidayEmpYear()
    On Error Resume Next
    ReDim HolidayEmpYear.Fields(10)
    ReDim HolidayEmpYear.Indexes(0)
    ReDim HolidayEmpYear.Indexes(0).Fields(0)
    HolidayEmpYear.Name = "HolidayEmpYear"

    HolidayEmpYear.Fields(0).Name = "Nr"
    HolidayEmpYear.Fields(0).Type = adInteger
    ' Unlike Holiday_Details and Holiday1, Nr is not auto-increment here, so each inserted row
    ' must carry its own Nr value.
    HolidayEmpYear.Fields(0).AuotoInc = False
    HolidayEmpYear.Fields(1).Name = "TypeNr"
    HolidayEmpYear.Fields(1).Type = adInteger
    HolidayEmpYear.Fields(2).Name = "HldyName"
    HolidayEmpYear.Fields(2).Type = adWChar
    HolidayEmpYear.Fields(2).Len = 100
    HolidayEmpYear.Fields(3).Name = "HldyDescription"
    HolidayEmpYear.Fields(3).Type = adWChar
    HolidayEmpYear.Fields(3).Len = 250
    HolidayEmpYear.Fields(4).Name = "DateFrm"
    HolidayEmpYear.Fields(4).Type = adDate
    HolidayEmpYear.Fields(5).Name = "DateTo"
    HolidayEmpYear.Fields(5).Type = adDate
    HolidayEmpYear.Fields(6).Name = "Date Entered"
    HolidayEmpYear.Fields(6).Type = adDate
    HolidayEmpYear.Fields(7).Name = "Acquired"
    HolidayEmpYear.Fields(7).Type = adBoolean
    HolidayEmpYear.Fields(8).Name = "Deductable"
    HolidayEmpYear.Fields(8).Type = adBoolean
    ' EmNum and Name extend the Holiday_Details layout at indices 9 and 10.
    HolidayEmpYear.Fields(9).Name = "EmNum"
    HolidayEmpYear.Fields(9).Type = adInteger
    HolidayEmpYear.Fields(10).Name = "Name"
    HolidayEmpYear.Fields(10).Type = adWChar
    HolidayEmpYear.Fields(10).Len = 100

    HolidayEmpYear.Indexes(0).Name = "PrimaryKey"
    HolidayEmpYear.Indexes(0).Fields(0).Name = "Nr"
    HolidayEmpYear.Indexes(0).PrimaryKey = True
    HolidayEmpYear.SetDefault = False
  End Sub

  ''' <summary>
  ''' Defines SalaryPayMessage: an auto-increment Nr, a PayPeriod date and a memo Text column. The
  ''' primary key is on PayPeriod rather than Nr, so each pay period value identifies at most one
  ''' row.
  ''' </summary>
  Private Sub SAL_PayMessage()
    On Error Resume Next
    ReDim SalaryPayMessage.Fields(2)
    ReDim SalaryPayMessage.Indexes(1)
    ReDim SalaryPayMessage.Indexes(0).Fields(0)
    SalaryPayMessage.Name = "SalaryPayMessage"

    SalaryPayMessage.Fields(0).Name = "Nr"
    SalaryPayMessage.Fields(0).Type = adInteger
    SalaryPayMessage.Fields(0).AuotoInc = True
    SalaryPayMessage.Fields(1).Name = "PayPeriod"
    SalaryPayMessage.Fields(1).Type = adDate
    SalaryPayMessage.Fields(2).Name = "Text"
    SalaryPayMessage.Fields(2).Type = adLongVarWChar

    SalaryPayMessage.Indexes(0).Name = "PrimaryKey"
    SalaryPayMessage.Indexes(0).Fields(0).Name = "PayPeriod"
    SalaryPayMessage.Indexes(0).PrimaryKey = True
    SalaryPayMessage.SetDefault = False
  End Sub

	''' <summary>
	''' Rebuilds the shared HTrnxHeader definition with the H Transaction Header layout (26 columns,
	''' same three indexes) under the name "H Transaction Header DeletedPeriod". It writes the same
	''' field as SAL_HTrnxHeader, so whichever of the two ran last decides what is left behind.
	''' </summary>
	Private Sub SAL_HTrnxHeaderDeleted()
		On Error Resume Next
		' ReDim discards the arrays built by any earlier history-header build first, so no column
		' or index setting carries over.
		ReDim HTrnxHeader.Fields(25)
		ReDim HTrnxHeader.Indexes(2)
		ReDim HTrnxHeader.Indexes(0).Fields(0)
		ReDim HTrnxHeader.Indexes(1).Fields(1)
		ReDim HTrnxHeader.Indexes(2).Fields(1)
		' Only this Name differs from SAL_HTrnxHeader. A column change in either builder has to be
		' made in both to keep the two tables alike.
		HTrnxHeader.Name = "H Transaction Header DeletedPeriod"
    HTrnxHeader.Fields(0).Name = "Nr"
    HTrnxHeader.Fields(0).Type = adInteger
    HTrnxHeader.Fields(0).AuotoInc = True
    HTrnxHeader.Fields(1).Name = "Salary Date"
    HTrnxHeader.Fields(1).Type = adDate
    HTrnxHeader.Fields(2).Name = "Employee"
    HTrnxHeader.Fields(2).Type = adInteger
    HTrnxHeader.Fields(3).Name = "Balance Vacation"
    HTrnxHeader.Fields(3).Type = adDouble
    HTrnxHeader.Fields(4).Name = "Balance Leave"
    HTrnxHeader.Fields(4).Type = adDouble
    HTrnxHeader.Fields(5).Name = "Gross"
    HTrnxHeader.Fields(5).Type = adDouble
    HTrnxHeader.Fields(6).Name = "Net"
    HTrnxHeader.Fields(6).Type = adDouble
    HTrnxHeader.Fields(7).Name = "Additional"
    HTrnxHeader.Fields(7).Type = adDouble
    HTrnxHeader.Fields(8).Name = "Deduction"
    HTrnxHeader.Fields(8).Type = adDouble
    HTrnxHeader.Fields(9).Name = "SUVA_B"
    HTrnxHeader.Fields(9).Type = adDouble
    HTrnxHeader.Fields(10).Name = "AHV_B"
    HTrnxHeader.Fields(10).Type = adDouble
    HTrnxHeader.Fields(11).Name = "ALV_B"
    HTrnxHeader.Fields(11).Type = adDouble
    HTrnxHeader.Fields(12).Name = "SUVA_L"
    HTrnxHeader.Fields(12).Type = adDouble
    HTrnxHeader.Fields(13).Name = "AHV_L"
    HTrnxHeader.Fields(13).Type = adDouble
    HTrnxHeader.Fields(14).Name = "ALV_L"
    HTrnxHeader.Fields(14).Type = adDouble
    HTrnxHeader.Fields(15).Name = "Closed"
    HTrnxHeader.Fields(15).Type = adBoolean
    HTrnxHeader.Fields(16).Name = "Date Entered"
    HTrnxHeader.Fields(16).Type = adDate
    HTrnxHeader.Fields(17).Name = "Entered By"
    HTrnxHeader.Fields(17).Type = adWChar
    HTrnxHeader.Fields(17).Len = 10
    HTrnxHeader.Fields(18).Name = "Date Updated"
    HTrnxHeader.Fields(18).Type = adDate
    HTrnxHeader.Fields(19).Name = "Updated By"
    HTrnxHeader.Fields(19).Type = adWChar
    HTrnxHeader.Fields(19).Len = 10

    HTrnxHeader.Fields(20).Name = "Summary Nr"
    HTrnxHeader.Fields(20).Type = adInteger
    HTrnxHeader.Fields(21).Name = "ALV2_L"
    HTrnxHeader.Fields(21).Type = adDouble
    HTrnxHeader.Fields(22).Name = "ALV2_B"
    HTrnxHeader.Fields(22).Type = adDouble
    HTrnxHeader.Fields(23).Name = "AHV Freibetrag"
    HTrnxHeader.Fields(23).Type = adDouble
    HTrnxHeader.Fields(24).Name = "NAHV Pflichtig"
    HTrnxHeader.Fields(24).Type = adDouble
    HTrnxHeader.Fields(25).Name = "BalanceVac"
    HTrnxHeader.Fields(25).Type = adDouble

    HTrnxHeader.Indexes(0).Name = "PrimaryKey"
    HTrnxHeader.Indexes(0).Fields(0).Name = "Nr"
    HTrnxHeader.Indexes(0).PrimaryKey = True
    HTrnxHeader.Indexes(1).Name = "EmployeeKey"
    HTrnxHeader.Indexes(1).Fields(0).Name = "Employee"
    HTrnxHeader.Indexes(1).Fields(1).Name = "Salary Date"
    HTrnxHeader.Indexes(1).PrimaryKey = True
    HTrnxHeader.Indexes(2).Name = "SalaryDateKey"
    HTrnxHeader.Indexes(2).Fields(0).Name = "Salary Date"
    HTrnxHeader.Indexes(2).Fields(1).Name = "Employee"
    HTrnxHeader.Indexes(2).PrimaryKey = True
    HTrnxHeader.SetDefault = False
	End Sub

	''' <summary>
	''' Rebuilds the shared HTrnxDetails definition with the 25 Transaction Details columns under
	''' the name "H Transaction Details DeletedPeriod". This overwrites whatever SAL_HTrnxDetails
	''' left in that field.
	''' </summary>
	Private Sub SAL_HTrnxDetailsDeleted()
		On Error Resume Next
		ReDim HTrnxDetails.Fields(24)
    ReDim HTrnxDetails.Indexes(1)
    ReDim HTrnxDetails.Indexes(0).Fields(0)
    ReDim HTrnxDetails.Indexes(1).Fields(1)
		' Only this Name differs from SAL_HTrnxDetails. Column changes to either builder must be
		' copied to the other to keep the history and deleted-period detail tables alike.
		HTrnxDetails.Name = "H Transaction Details DeletedPeriod"
    HTrnxDetails.Fields(0).Name = "Nr"
    HTrnxDetails.Fields(0).Type = adInteger
    HTrnxDetails.Fields(0).AuotoInc = True
    HTrnxDetails.Fields(1).Name = "Header"
    HTrnxDetails.Fields(1).Type = adInteger
    HTrnxDetails.Fields(2).Name = "Key"
    HTrnxDetails.Fields(2).Type = adInteger
    HTrnxDetails.Fields(3).Name = "Salary Type"
    HTrnxDetails.Fields(3).Type = adInteger
    HTrnxDetails.Fields(4).Name = "Description"
    HTrnxDetails.Fields(4).Type = adWChar
    HTrnxDetails.Fields(4).Len = 250
    HTrnxDetails.Fields(5).Name = "Rate"
    HTrnxDetails.Fields(5).Type = adDouble
    HTrnxDetails.Fields(6).Name = "Rate %"
    HTrnxDetails.Fields(6).Type = adBoolean
    HTrnxDetails.Fields(7).Name = "Amount"
    HTrnxDetails.Fields(7).Type = adDouble
    HTrnxDetails.Fields(8).Name = "Total"
    HTrnxDetails.Fields(8).Type = adDouble
    HTrnxDetails.Fields(9).Name = "Line Total"
    HTrnxDetails.Fields(9).Type = adDouble
    HTrnxDetails.Fields(10).Name = "Show Total"
    HTrnxDetails.Fields(10).Type = adBoolean
    HTrnxDetails.Fields(11).Name = "Show in Report"
    HTrnxDetails.Fields(11).Type = adBoolean
    HTrnxDetails.Fields(12).Name = "Date Entered"
    HTrnxDetails.Fields(12).Type = adDate
    HTrnxDetails.Fields(13).Name = "Entered By"
    HTrnxDetails.Fields(13).Type = adWChar
    HTrnxDetails.Fields(13).Len = 10
    HTrnxDetails.Fields(14).Name = "Date Updated"
    HTrnxDetails.Fields(14).Type = adDate
    HTrnxDetails.Fields(15).Name = "Updated By"
    HTrnxDetails.Fields(15).Type = adWChar
    HTrnxDetails.Fields(15).Len = 10
    HTrnxDetails.Fields(16).Name = "BookCode"
    HTrnxDetails.Fields(16).Type = adBoolean
    HTrnxDetails.Fields(17).Name = "Account"
    HTrnxDetails.Fields(17).Type = adWChar
    HTrnxDetails.Fields(17).Len = 20
    HTrnxDetails.Fields(18).Name = "Opposite Account"
    HTrnxDetails.Fields(18).Type = adWChar
    HTrnxDetails.Fields(18).Len = 20
    HTrnxDetails.Fields(19).Name = "Grouping_h"
    HTrnxDetails.Fields(19).Type = adInteger
    HTrnxDetails.Fields(20).Name = "Type_h"
    HTrnxDetails.Fields(20).Type = adInteger
    HTrnxDetails.Fields(21).Name = "Type 1_h"
    HTrnxDetails.Fields(21).Type = adInteger
    HTrnxDetails.Fields(22).Name = "Type 2_h"
    HTrnxDetails.Fields(22).Type = adInteger
    HTrnxDetails.Fields(23).Name = "History Nr"
    HTrnxDetails.Fields(23).Type = adInteger
    HTrnxDetails.Fields(24).Name = "Remarks"
    HTrnxDetails.Fields(24).Type = adWChar
    HTrnxDetails.Fields(24).Len = 30

    HTrnxDetails.Indexes(0).Name = "PrimaryKey"
    HTrnxDetails.Indexes(0).Fields(0).Name = "Nr"
    HTrnxDetails.Indexes(0).PrimaryKey = True
    HTrnxDetails.Indexes(1).Name = "DisplayKey"
    HTrnxDetails.Indexes(1).Fields(0).Name = "Header"
    HTrnxDetails.Indexes(1).Fields(1).Name = "Key"
    HTrnxDetails.Indexes(1).PrimaryKey = True
    HTrnxDetails.SetDefault = False
  End Sub
#End Region
End Class
