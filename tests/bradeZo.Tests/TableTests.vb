Imports bradeZo
Imports vallaTro
Imports Xunit

' The table jobs of bradeZo on Jet files (engine 0, OLE DB factory 2, so the JetOleDb stand-in). One class,
' since the connection slots are shared; each test has files of its own.
Public Class TableTests
    Private ReadOnly BL As New DatabaseFunctionBL(0)
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        BL.InitDB(0, 2, "", File("main"), "", "", False)
        Company("co")
    End Sub

    Private Function File(ByVal name As String) As String
        Return IO.Path.Combine(Folder, name & ".mdb")
    End Function

    Private Sub Company(ByVal name As String)
        BL.InitDB(1, 2, "", File(name), "", "", False)
    End Sub

    ' The program's CheckCompanyTables1 / CheckCompanyTablesMango: each listed table that is missing is created.
    Private Function CheckCompanyTables(ByVal ct As Object, ByVal nTables As Integer) As List(Of String)
        Dim names As New List(Of String)
        For i As Integer = 1 To nTables
            Dim s As String = ct.GetTableNames(1, i)
            If s = "" Then Continue For
            names.Add(s)
            If Not BL.TableExists(1, s) Then Assert.True(ct.CreateCompanyTable(s), s)
        Next
        Return names
    End Function

    Private Function Missing(ByVal nDB As Integer, ByVal names As IEnumerable(Of String)) As String()
        Return names.Where(Function(s) Not BL.TableExists(nDB, s)).ToArray()
    End Function

    Private Function Columns(ByVal nDB As Integer, ByVal table As String) As String()
        Return BL.ExecuteDataTable(nDB, "SELECT * FROM [" & table & "] WHERE 1 = 0").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).OrderBy(Function(c) c).ToArray()
    End Function

    <Fact>
    Public Sub MainAndGLTables()
        ' CheckMainTables: ctMain opens slot 0 itself and makes tables 1 to 8.
        Dim m As New ctMain(0)
        m.InitDB(0, 2, "", File("main"), "", "", False)
        Dim main As String() = Enumerable.Range(1, 8).Select(Function(i) m.GetTableNames(0, i)).ToArray()
        Assert.All(main, Sub(s) Assert.True(m.CreateMainTable(s), s))
        Assert.Empty(Missing(0, main))
        Assert.Equal({"Code", "Text"}, Columns(0, "CTF"))
        Assert.Equal({"Date", "Mode", "Nr", "Text", "User"}, Columns(0, "InnLogs"))
        ' Every table ctGL lists (35; the program's NUM_TABLES_ML stops at 34).
        Dim gl As List(Of String) = CheckCompanyTables(New ctGL(0, BL), 35)
        Assert.Equal(35, gl.Count)
        Assert.Empty(Missing(1, gl))
        Assert.Equal(Columns(1, "MLG005"), Columns(1, "MLG005T"))
        Assert.Equal(New Object() {"Cat 1", "Cat 2", "Cat 3", "Cat 4"}, BL.ExecuteDataTable(1, "SELECT Code FROM [Chart Categories] ORDER BY Nr").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub NewCompanyAsCreateDatabase()
        Assert.True(New ctAdmin(0, BL).CreateTable(2, 4, 1))
        Assert.True(BL.TableExists(1, "MLCTF"))
        Dim names As New List(Of String)
        names.AddRange(CheckCompanyTables(New ctAR(0, BL), New zenraRo.ARGlobalVars().AR_NUM_TABLES_ML))
        names.AddRange(CheckCompanyTables(New ctAP(0, BL), New priveNor.APGlobalVars().AP_NUM_TABLES_ML))
        names.AddRange(CheckCompanyTables(New ctSalary(0, BL), New landeTia.SALGlobalVars().SAL_NUM_TABLES_ML))
        Assert.Equal(18 + 20 + 39, names.Count)
        Assert.Empty(Missing(1, names))
        ' Work tables, made on request under the name asked for.
        Assert.True(New ctAP(0, BL).CreateTempTable("TempPayWiz3"))
        Assert.True(New ctGL(0, BL).CreateTempTable("Chart of Accounts_1", "TmpCOA") And BL.TableExists(1, "TmpCOA"))
    End Sub

    ' The module 7 upgrade of the program's structure check: steps 0 to 55, then RunTableStructureAlways.
    Private Function UpdateGL(ByVal sOld As String) As Boolean
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsGL(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        cts.g_sCompanyCurrency = "CHF"
        cts.OldVersion = sOld : cts.CurVersion = "0006.0002.0015"
        cts.dtIndex = con.GetSchema("Indexes") : cts.dtColumn = con.GetSchema("Columns")
        UpdateGL = True
        For n As Integer = 0 To 55
            UpdateGL = UpdateGL And cts.RunTableStructure(cts.GetStructureName(n))
        Next
        cts.RunTableStructureAlways()
    End Function

    <Fact>
    Public Sub StructureUpdateAddsMissingColumn()
        CheckCompanyTables(New ctGL(0, BL), 35)
        Dim full As String() = Columns(1, "MLG000")
        Assert.True(UpdateGL("0006.0002.0014"))
        Assert.Equal(full, Columns(1, "MLG000"))
        ' Check15 adds the report types 5 and 6.
        Assert.Equal(2, BL.ExecuteDataTable(1, "SELECT * FROM MLG002 WHERE Chrtype IN ('5', '6')").Rows.Count)
        ' Check1 adds AccCalendarStart, only when the version has risen.
        Company("old")
        CheckCompanyTables(New ctGL(0, BL), 35)
        BL.ExecuteSQL(1, "ALTER TABLE MLG000 DROP COLUMN AccCalendarStart")
        Assert.True(UpdateGL("0006.0002.0015"))
        Assert.DoesNotContain("AccCalendarStart", Columns(1, "MLG000"))
        Assert.True(UpdateGL("0006.0002.0014"))
        Assert.Equal(full, Columns(1, "MLG000"))
        ' Also when an earlier part has risen and the third part has not.
        BL.ExecuteSQL(1, "ALTER TABLE MLG000 DROP COLUMN AccCalendarStart")
        Assert.True(UpdateGL("0005.0009.0016"))
        Assert.Equal(full, Columns(1, "MLG000"))
    End Sub

    <Fact>
    Public Sub TextVoucherRebuiltOverOldBackup()
        ' CheckBkgVoucher: MLG005T with BkgVoucher as text, and an "Old MLG005T" left by an earlier run.
        CheckCompanyTables(New ctGL(0, BL), 35)
        BL.ExecuteSQL(1, "ALTER TABLE MLG005T ALTER COLUMN Bkgvoucher TEXT(10)")
        BL.ExecuteSQL(1, "SELECT * INTO [Old MLG005T] FROM MLG005T")
        BL.ExecuteSQL(1, "INSERT INTO [Old MLG005T] (BkgTranNr, Bkgvoucher, Bkgvouchseq) VALUES (1, '1', 1)")
        BL.ExecuteSQL(1, "INSERT INTO MLG005T (BkgTranNr, Bkgvoucher, Bkgvouchseq) VALUES (2, '2', 1)")
        Assert.True(UpdateGL("0006.0002.0014"))
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Assert.Equal(3, CInt(con.GetSchema("Columns", {Nothing, Nothing, "MLG005T", "Bkgvoucher"}).Rows(0)("DATA_TYPE")))
        Assert.Equal(2, CInt(BL.ExecuteDataTable(1, "SELECT BkgTranNr FROM MLG005T").Rows.Cast(Of DataRow).Single()(0)))
    End Sub

    ' The module 6 upgrade of the program's structure check, one named step.
    Private Function UpdateAP(ByVal sStep As String, ByVal sOld As String) As Boolean
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsAP(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        cts.DateFormat = "yyyy-MM-dd" : cts.CompanyCurrency = "CHF"
        cts.OldVersion = sOld : cts.CurVersion = "0006.0002.0015"
        cts.dtIndex = con.GetSchema("Indexes") : cts.dtColumn = con.GetSchema("Columns")
        Return cts.RunTableStructure(sStep)
    End Function

    <Fact>
    Public Sub DiscountDueDatePerSupplier()
        ' Two suppliers with the same voucher number and other payment conditions each get their own date.
        CheckCompanyTables(New ctAP(0, BL), New priveNor.APGlobalVars().AP_NUM_TABLES_ML)
        BL.ExecuteSQL(1, "INSERT INTO Conditions (Code, [Days 1], [Percent 1]) VALUES ('C10', 10, 2)")
        BL.ExecuteSQL(1, "INSERT INTO Conditions (Code, [Days 1], [Percent 1]) VALUES ('C30', 30, 1)")
        For Each r As String In {"1, 'C10'", "2, 'C30'"}
            BL.ExecuteSQL(1, "INSERT INTO MLK005 (Kresupnum, Krecondcode, Krevoucher, Krevouchseq, Krebookcode, Krevoudate) VALUES (" & r & ", 'V1', 1, 0, #2024-01-01#)")
        Next
        Assert.True(UpdateAP("Check37", "0006.0002.0014"))
        Assert.Equal(New Object() {#2024-01-11#, #2024-01-31#}, BL.ExecuteDataTable(1, "SELECT Krediscduedate FROM MLK005 ORDER BY Kresupnum").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub BitDefaultsWhereMissing()
        Dim gl As New ctGL(0, BL)
        CheckCompanyTables(gl, 35)
        ' A Yes/No column without a default, as files made by Jet have them.
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & File("co")), cmd As Mono.Data.Sqlite.SqliteCommand = c.CreateCommand()
            c.Open()
            cmd.CommandText = "ALTER TABLE [Chart Categories] ADD COLUMN [Hidden] BIT"
            cmd.ExecuteNonQuery()
        End Using
        ' SetBitDefault: the DATA_TYPE 11 columns of the GL tables.
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim dt As DataTable = con.GetSchema("Columns", {Nothing, Nothing, "", Nothing})
        For i As Integer = 1 To 34
            For Each r As DataRow In con.GetSchema("Columns", {Nothing, Nothing, gl.GetTableNames(1, i), Nothing}).Select("DATA_TYPE = '11'")
                dt.ImportRow(r)
            Next
        Next
        Dim bf As New dBitField(0, BL, 0)
        bf.dtColumn = dt
        bf.AlternativeCheckBitDefault2()
        Assert.True(CBool(con.GetSchema("Columns", {Nothing, Nothing, "Chart Categories", "Hidden"}).Rows(0)("COLUMN_HASDEFAULT")))
        BL.ExecuteSQL(1, "INSERT INTO [Chart Categories] (Nr, Code) VALUES (5, 'New')")
        Assert.Equal(New Object() {4, "Cat 4", DBNull.Value, 5, "New", False},
                     BL.ExecuteDataTable(1, "SELECT Nr, Code, Hidden FROM [Chart Categories] WHERE Nr > 3 ORDER BY Nr").Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
    End Sub

    ' ctsSalary step 22 widens Employee.Empzipc to 10; the index it drops on the way must come back on Employee.
    <Fact>
    Public Sub SalaryZipCodeKeepsItsIndex()
        CheckCompanyTables(New ctSalary(0, BL), New landeTia.SALGlobalVars().SAL_NUM_TABLES_ML)
        BL.ExecuteSQL(1, "ALTER TABLE [Employee] ALTER COLUMN [Empzipc] TEXT(8)")
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsSalary(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        cts.OldVersion = "0001.0009.0050" : cts.CurVersion = "0002.0000.0001" ' a new major version with a lower third part
        cts.dtIndex = con.GetSchema("Indexes") : cts.dtColumn = con.GetSchema("Columns")
        Assert.True(cts.RunTableStructure("CheckTblStruc22"))
        Assert.Equal(10, CInt(con.GetSchema("Columns", {Nothing, Nothing, "Employee", "Empzipc"}).Rows(0)("CHARACTER_MAXIMUM_LENGTH")))
        Assert.Single(con.GetSchema("Indexes").Select("TABLE_NAME = 'Employee' AND INDEX_NAME = 'EmpzipcKey'"))
    End Sub

    ' ctsService step 42 adds PlanSchedule.SynchOutlook, also when the module has no version stamp yet.
    <Fact>
    Public Sub ServiceUpdateWithoutVersionStamp()
        CheckCompanyTables(New ctService(0, BL), 121)
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsService(0, BL)
        cts.OldVersion = "" : cts.CurVersion = "0001.0000.0001"
        cts.dtIndex1 = con.GetSchema("Indexes") : cts.dtColumn1 = con.GetSchema("Columns")
        Assert.True(cts.RunTableStructure("Check42"))
        Assert.Contains("SynchOutlook", Columns(1, "PlanSchedule"))
    End Sub

    <Fact>
    Public Sub SupplierZipCodeKeptByUpgrade()
        ' ctAP makes Supzipc 30 wide; the upgrade keeps a 12-character zip code whole.
        CheckCompanyTables(New ctAP(0, BL), New priveNor.APGlobalVars().AP_NUM_TABLES_ML)
        BL.ExecuteSQL(1, "INSERT INTO MLS001 (Supnum, Supzipc) VALUES (1, 'D-12345-6789')")
        Assert.True(UpdateAP("Check5", "0006.0002.0014"))
        Assert.Equal("D-12345-6789", BL.ExecuteDataTable(1, "SELECT Supzipc FROM MLS001").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub TablesOfTheOtherModules()
        ' Every number each GetTableNames lists (ctStocks has the most, 121), on one company.
        Dim names As New List(Of String)
        For Each ct As Object In {New ctCRM(0, BL), New ctOrder(0, BL), New ctStocks(0, BL), New ctService(0, BL)}
            names.AddRange(CheckCompanyTables(ct, 121))
        Next
        Dim pos As New ctPOS(0, BL)
        Assert.True(pos.CheckNewPOSTables(25))
        names.AddRange(Enumerable.Range(1, 25).Select(Function(i) pos.GetTableNames(1, i)))
        For Each ct As Object In {New ctFA(0, BL), New ctCD(0, BL), New ctObject(0, BL), New ctWebPanel(0, BL)}
            names.AddRange(CheckCompanyTables(ct, 121))
        Next
        Assert.Equal(56 + 104 + 121 + 54 + 25 + 7 + 3 + 37 + 9, names.Count)
        Assert.Empty(Missing(1, names))
        Assert.False(BL.TableExists(1, "eav_enity_attribute"))
        ' ctLIC takes MLA006 as the key of Address Documents; on a company of its own.
        Company("lic")
        Dim lic As New ctLIC(0, BL)
        Assert.True(lic.CreateCompanyTable("MLA006") And lic.CreateCompanyTable("LicFile"))
        Assert.Empty(Missing(1, {"Address Documents", "LicFile"}))
        ' CheckPOSTables fills every layout it creates, on a company of its own.
        Company("pos")
        Assert.True(New ctPOS(0, BL).CheckPOSTables(25))
    End Sub

    <Fact>
    Public Sub ObjectTable37IsCreated()
        Dim ob As New ctObject(0, BL)
        Assert.True(ob.CreateCompanyTable(ob.GetTableNames(1, 37)))
        Assert.True(BL.TableExists(1, "MLODiscountGroup"))
    End Sub

    ' The order update as the library example runs it (every step, then RunTableStructureAlways), on
    ' a file that lacks what the updates add or convert.
    <Fact>
    Public Sub OrderUpdateOfAnOldFile()
        ' The order tables (the update checks none of the three whose key names a missing column) and two of stocks.
        Dim ord As New ctOrder(0, BL), st As New ctStocks(0, BL)
        For Each s As String In Enumerable.Range(1, 121).Select(Function(i) ord.GetTableNames(1, i)).Where(Function(t) t <> "" AndAlso Not BL.TableExists(1, t))
            ord.CreateCompanyTable(s)
        Next
        Assert.True(st.CreateCompanyTable("MLI001") And st.CreateCompanyTable("MLI007"))
        For Each s As String In {"ALTER TABLE MLO002 DROP COLUMN Orhjounum", "ALTER TABLE MLI001 DROP COLUMN Inactive",
                                 "ALTER TABLE MLI001 DROP COLUMN ArtNodispqty", "DROP INDEX SecondaryKey ON CustDocument",
                                 "ALTER TABLE CustDocument DROP COLUMN [Default]", "ALTER TABLE Deliveries ALTER COLUMN bLastInv SMALLINT",
                                 "ALTER TABLE MLO003 ALTER COLUMN Ordarttext2 TEXT(255)"}
            BL.ExecuteSQL(1, s)
        Next
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsOrder(0, BL) With {.GlobalVariables = New ixleNia.innFormats With {.g_sDateFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern}, .DataFunctionsDB = New quanoNex.DataFunctionsDB(False, "", 0, BL), .DataFunctions = New quanoNex.DataFunctions(False, "", 0, BL)}
        cts.OldVersion = "0000.0000.0000" : cts.CurVersion = "0001.0000.0001"
        cts.dtIndex1 = con.GetSchema("Indexes") : cts.dtColumn1 = con.GetSchema("Columns")
        For n As Short = 0 To 202
            cts.RunTableStructure(cts.GetStructureName(n))
        Next
        cts.RunTableStructureAlways()
        Dim dt As DataTable = con.GetSchema("Columns")
        ' Orhjounum LONG, the bit flags, a bit bLastInv and a memo Ordarttext2.
        Assert.Equal({"3", "11", "11", "11", "11", "203"}, {"MLO002.Orhjounum", "MLI001.Inactive", "MLI001.ArtNodispqty", "CustDocument.Default", "Deliveries.bLastInv", "MLO003.Ordarttext2"}.Select(
                     Function(c) String.Join("", dt.Select("TABLE_NAME + '.' + COLUMN_NAME = '" & c & "'").Select(Function(r) r("DATA_TYPE").ToString))))
        Assert.Single(con.GetSchema("Indexes").Select("TABLE_NAME = 'CustDocument' AND INDEX_NAME = 'SecondaryKey' AND COLUMN_NAME = 'Default'"))
    End Sub

    <Fact>
    Public Sub OrderUpdateRunsOnNewMinorVersion()
        ' From 6.1.20 to 6.2.15 the third part falls, yet the version rose: the order step runs.
        Assert.True(New ctOrder(0, BL).CreateCompanyTable("Deliveries"))
        BL.ExecuteSQL(1, "ALTER TABLE Deliveries ALTER COLUMN bLastInv SMALLINT")
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Dim cts As New ctsOrder(0, BL) With {.OldVersion = "0006.0001.0020", .CurVersion = "0006.0002.0015"}
        cts.dtColumn1 = con.GetSchema("Columns")
        Assert.True(cts.RunTableStructure("Check32"))
        Assert.Single(con.GetSchema("Columns").Select("TABLE_NAME = 'Deliveries' AND COLUMN_NAME = 'bLastInv' AND DATA_TYPE = 11"))
    End Sub

    <Fact>
    Public Sub StructureUpdateRunsOnNewMinorVersion()
        ' From 6.1.20 to 6.2.15 the third part falls, yet the version rose: the AP and CRM steps run.
        CheckCompanyTables(New ctAP(0, BL), New priveNor.APGlobalVars().AP_NUM_TABLES_ML)
        BL.ExecuteSQL(1, "ALTER TABLE MLK005 DROP COLUMN KreTranNr")
        Assert.True(UpdateAP("Check4", "0006.0001.0020"))
        Assert.Contains("KreTranNr", Columns(1, "MLK005"))
        CheckCompanyTables(New ctCRM(0, BL), 121)
        Dim crm As New ctsCRM(0, BL) With {.OldVersion = "0006.0001.0020", .CurVersion = "0006.0002.0015"}
        crm.dtColumn1 = New fennoNex.DbCompanyHelperDA().ReturnCon.GetSchema("Columns")
        Assert.True(crm.RunTableStructure("CheckTblStruc68"))
        Assert.Contains("Text1", Columns(1, "MLCTF"))
    End Sub

    <Fact>
    Public Sub CrmStep40AddsEntryID()
        CheckCompanyTables(New ctCRM(0, BL), 121)
        BL.ExecuteSQL(1, "ALTER TABLE MLA001 DROP COLUMN EntryID")
        Dim crm As New ctsCRM(0, BL) With {.OldVersion = "0006.0002.0014", .CurVersion = "0006.0002.0015"}
        crm.dtColumn1 = New fennoNex.DbCompanyHelperDA().ReturnCon.GetSchema("Columns")
        Assert.True(crm.RunTableStructure(crm.GetStructureName(31)))
        Assert.Contains("EntryID", Columns(1, "MLA001"))
    End Sub

    ' The stock update on a risen version.
    Private Function UpdateStocks() As ctsStocks
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        UpdateStocks = New ctsStocks(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL), BL)
        UpdateStocks.OldVersion = "0006.0002.0014" : UpdateStocks.CurVersion = "0006.0002.0015"
        UpdateStocks.dtIndex1 = con.GetSchema("Indexes") : UpdateStocks.dtColumn1 = con.GetSchema("Columns")
    End Function

    <Fact>
    Public Sub StockPriceColumnsAddedAfterPartialRun()
        ' An earlier run left MLI015 without one of its eighteen price columns, while the last of them exists.
        Assert.True(New ctStocks(0, BL).CreateCompanyTable("MLI015"))
        BL.ExecuteSQL(1, "ALTER TABLE MLI015 DROP COLUMN ArtFC1Price2")
        Assert.True(UpdateStocks().RunTableStructure("Check98"))
        Assert.Contains("ArtFC1Price2", Columns(1, "MLI015"))
    End Sub

    <Fact>
    Public Sub ShortItemTextsBecomeMemo()
        ' Check26: Artdesl1ex to Artdesl3ex of an old MLI001 are still TEXT(20) and become memo.
        Assert.True(New ctStocks(0, BL).CreateCompanyTable("MLI001"))
        For Each c As String In {"Artdesl1ex", "Artdesl2ex", "Artdesl3ex"}
            BL.ExecuteSQL(1, "ALTER TABLE MLI001 ALTER COLUMN [" & c & "] TEXT(20)")
        Next
        Assert.True(UpdateStocks().RunTableStructure("Check26"))
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Assert.Equal({203, 203, 203}, {"Artdesl1ex", "Artdesl2ex", "Artdesl3ex"}.Select(Function(c) CInt(con.GetSchema("Columns", {Nothing, Nothing, "MLI001", c}).Rows(0)("DATA_TYPE"))))
    End Sub

    <Fact>
    Public Sub CreditNoteCleanupDeletingLastRow()
        ' Check75: order 500 (with a credit note) books 5 out, 5 back and 5 out again for item A; the
        ' repeated last row, the last of the scan, is deleted and the check finishes.
        Dim st As New ctStocks(0, BL), ord As New ctOrder(0, BL)
        Assert.True(st.CreateCompanyTable("MLI001") And st.CreateCompanyTable("MLI004") And st.CreateCompanyTable("MLI012") And st.CreateCompanyTable("Alternate Location"))
        Assert.True(ord.CreateCompanyTable("MLO002") And ord.CreateCompanyTable("MLO003"))
        BL.ExecuteSQL(1, "INSERT INTO MLO002 (Orhnum, Orhnumcrn) VALUES (500, 1)")
        BL.ExecuteSQL(1, "INSERT INTO MLO003 (Ordnum, Ordartnum, Ordartnumok) VALUES (500, 'A', -1)")
        BL.ExecuteSQL(1, "INSERT INTO MLI001 (Artnum, Artqtyonhand) VALUES ('A', 10)")
        For Each r As String In {"1, 5", "2, -5", "3, 5"}
            BL.ExecuteSQL(1, "INSERT INTO MLI004 (TranNumber, TranOutwards, TranItemNumber, TranOrderNumber, TranInwards, TranLocation) VALUES (" & r & ", 'A', 500, 0, 1)")
        Next
        Assert.True(UpdateStocks().Check75())
        Assert.Equal(New Object() {1, 2}, BL.ExecuteDataTable(1, "SELECT TranNumber FROM MLI004 ORDER BY TranNumber").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub ChartGroupsKeptByMLG003Conversion()
        ' SetNewMLG003: an old MLG003 keeps its codes in Chggroup and has ChgCode empty; the conversion
        ' rebuilds MLG003 with the codes as ChgCode.
        CheckCompanyTables(New ctGL(0, BL), 35)
        BL.ExecuteSQL(1, "DROP TABLE MLG003")
        BL.ExecuteSQL(1, "CREATE TABLE MLG003 (ChgCode TEXT(10), Chgtype TEXT(1), Chgclass TEXT(10), Chggroup TEXT(10), Chgsubgroup TEXT(10), Chgtext TEXT(30), Chgvat BIT, Chgdepr BIT, [Date Entered] DATETIME, [Entered By] TEXT(10), [Date Updated] DATETIME, [Updated By] TEXT(10))")
        For Each r As String In {"'1', 'Assets'", "'10', 'Current assets'", "'100', 'Cash'"}
            BL.ExecuteSQL(1, "INSERT INTO MLG003 (ChgCode, Chgtype, Chggroup, Chgtext, Chgvat, Chgdepr) VALUES ('', '1', " & r & ", 0, 0)")
        Next
        Dim upd As New ctsUpdateGL(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        upd.OLEDBConn = New fennoNex.DbCompanyHelperDA().ReturnCon
        Assert.True(upd.SetNewMLG003())
        Assert.Equal(New Object() {"1", "Assets", "10", "Current assets", "100", "Cash"}, BL.ExecuteDataTable(1, "SELECT ChgCode, Chgtext FROM MLG003 ORDER BY ChgCode").Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
    End Sub

    <Fact>
    Public Sub MLG003ConversionKeepsEntryDate()
        ' ctsUpdateGL gives its field builders a date format, so the converted rows keep their dates.
        CheckCompanyTables(New ctGL(0, BL), 35)
        BL.ExecuteSQL(1, "DROP TABLE MLG003")
        BL.ExecuteSQL(1, "CREATE TABLE MLG003 (ChgCode TEXT(10), Chgtype TEXT(1), Chgclass TEXT(10), Chggroup TEXT(10), Chgsubgroup TEXT(10), Chgtext TEXT(30), Chgvat BIT, Chgdepr BIT, [Date Entered] DATETIME, [Entered By] TEXT(10), [Date Updated] DATETIME, [Updated By] TEXT(10))")
        BL.ExecuteSQL(1, "INSERT INTO MLG003 (ChgCode, Chgtype, Chggroup, Chgtext, Chgvat, Chgdepr, [Date Entered]) VALUES ('', '1', '1', 'Assets', 0, 0, #03/15/2010#)")
        Dim upd As New ctsUpdateGL(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        upd.OLEDBConn = New fennoNex.DbCompanyHelperDA().ReturnCon
        Assert.True(upd.SetNewMLG003())
        Assert.Equal(Of Object)(#3/15/2010#, BL.ExecuteDataTable(1, "SELECT [Date Entered] FROM MLG003").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DeliveriesFillReportsFailure()
        ' Check106: order 500 is invoiced in part, and its invoice has one line more than its one
        ' delivery; the matching fails part way and the step says so.
        Dim ord As New ctOrder(0, BL)
        For Each t As String In {"Deliveries", "Delivery Details", "MLO002", "MLO002A", "MLO003A"}
            Assert.True(ord.CreateCompanyTable(t), t)
        Next
        BL.ExecuteSQL(1, "INSERT INTO MLO002 (Orhnum, Orhpartialinv) VALUES (500, -1)")
        BL.ExecuteSQL(1, "INSERT INTO MLO002A (Orhnum, Orhnuminv) VALUES (500, 9)")
        BL.ExecuteSQL(1, "INSERT INTO MLO003A (Ordnum, Ordinvoice, Ordkey, Ordqtyord) VALUES (500, 9, 1, 5)")
        BL.ExecuteSQL(1, "INSERT INTO MLO003A (Ordnum, Ordinvoice, Ordkey, Ordqtyord) VALUES (500, 9, 2, 3)")
        BL.ExecuteSQL(1, "INSERT INTO [Delivery Details] (Delivery, [Key], [Order], [Order Key], Quantity) VALUES (1, 1, 500, 1, 5)")
        Dim cts As New ctsOrder(0, BL) With {.GlobalVariables = New ixleNia.innFormats With {.g_sDateFormat = "yyyy-MM-dd"}, .DataFunctionsDB = New quanoNex.DataFunctionsDB(False, "", 0, BL), .DataFunctions = New quanoNex.DataFunctions(False, "", 0, BL)}
        cts.OldVersion = "0006.0002.0014" : cts.CurVersion = "0006.0002.0015"
        Assert.False(cts.RunTableStructure("Check106"))
    End Sub

    <Fact>
    Public Sub StockRecalculationFailureReported()
        ' Check75 as in CreditNoteCleanupDeletingLastRow, with the rows booked to location 11: the
        ' recalculation fails and the step says so.
        Dim st As New ctStocks(0, BL), ord As New ctOrder(0, BL)
        Assert.True(st.CreateCompanyTable("MLI001") And st.CreateCompanyTable("MLI004") And st.CreateCompanyTable("MLI012") And st.CreateCompanyTable("Alternate Location"))
        Assert.True(ord.CreateCompanyTable("MLO002") And ord.CreateCompanyTable("MLO003"))
        BL.ExecuteSQL(1, "INSERT INTO MLO002 (Orhnum, Orhnumcrn) VALUES (500, 1)")
        BL.ExecuteSQL(1, "INSERT INTO MLO003 (Ordnum, Ordartnum, Ordartnumok) VALUES (500, 'A', -1)")
        BL.ExecuteSQL(1, "INSERT INTO MLI001 (Artnum, Artqtyonhand) VALUES ('A', 10)")
        For Each r As String In {"1, 5", "2, -5", "3, 5"}
            BL.ExecuteSQL(1, "INSERT INTO MLI004 (TranNumber, TranOutwards, TranItemNumber, TranOrderNumber, TranInwards, TranLocation) VALUES (" & r & ", 'A', 500, 0, 11)")
        Next
        Assert.False(UpdateStocks().Check75())
    End Sub

    <Fact>
    Public Sub PayCenterIndexesKeptByWidening()
        ' Check44 widens a 40-character Description; both indexes it drops on the way come back.
        CheckCompanyTables(New ctAP(0, BL), New priveNor.APGlobalVars().AP_NUM_TABLES_ML)
        BL.ExecuteSQL(1, "ALTER TABLE [Supplier Pay Centers] ALTER COLUMN [Description] TEXT(40)")
        BL.ExecuteSQL(1, "CREATE INDEX SupplierKey ON [Supplier Pay Centers] (Supplier, Description)")
        BL.ExecuteSQL(1, "INSERT INTO [Supplier Pay Centers] (Supplier, Description, Type) VALUES (1, 'Main', 1)")
        Assert.True(UpdateAP("Check44", "0006.0002.0014"))
        Dim con As Common.DbConnection = New fennoNex.DbCompanyHelperDA().ReturnCon
        Assert.Equal(50, CInt(con.GetSchema("Columns", {Nothing, Nothing, "Supplier Pay Centers", "Description"}).Rows(0)("CHARACTER_MAXIMUM_LENGTH")))
        Assert.Equal("Main", BL.ExecuteDataTable(1, "SELECT Description FROM [Supplier Pay Centers]").Rows(0)(0))
        Assert.Equal({"SupplierKey", "SupplierTypeKey"}, con.GetSchema("Indexes").Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'Description'").Select(Function(r) r("INDEX_NAME").ToString).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub VatCorrectionKeepsGoodsOfVatIncludedLine()
        ' AutoCorrectPayVATA: a line of 108 with VAT included, entered after its category's new rate of
        ' 8% took effect, still has 7%; it gets VAT 8 and goods 100 in both currencies.
        CheckCompanyTables(New ctGL(0, BL), 35)
        CheckCompanyTables(New ctAR(0, BL), New zenraRo.ARGlobalVars().AR_NUM_TABLES_ML)
        BL.ExecuteSQL(0, "CREATE TABLE Currencies (Currency TEXT(10), Format LONG)") ' no rows: rounded to 2 digits
        BL.ExecuteSQL(0, "CREATE TABLE [Currency Formats] (Nr LONG, Rounding LONG, [Decimal Digits] LONG)")
        BL.ExecuteSQL(1, "INSERT INTO MLG004 (Vatcat, Vattype, Vatpercent, Vatpercent2, Vatdate2, Vatinclu) VALUES ('V8', '1', 0.07, 0.08, #2024-01-01#, -1)")
        BL.ExecuteSQL(1, "INSERT INTO MLD005 (DebTranNr1, DebTranNr, Debcusnum, Debvoucher, Debvouchseq, Debtype, Debvatcat, Debvatp, Debentrydate, Debamount, Debamount1) VALUES (1, 0, 1, 'V1', 2, 'S', 'V8', 0.07, #2024-02-01#, 108, 108)")
        BL.ExecuteSQL(1, "INSERT INTO MLD005 (DebTranNr1, DebTranNr, Debcusnum, Debvoucher, Debvouchseq, Debtype, Debvatseq) VALUES (1, 0, 1, 'V1', 3, 'Z', 2)")
        Dim cts As New ctsAR(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))
        cts.CompanyCurrency = "CHF" : cts.DecimalDigits = 2 : cts.OldVersion = "0006.0002.0014" : cts.CurVersion = "0006.0002.0015"
        Assert.True(cts.RunTableStructure("AutoCorrectPayVATA"))
        Assert.Equal(New Object() {8.0, 8.0, 100.0, 100.0}, BL.ExecuteDataTable(1, "SELECT Debvatamount, Debvatamount1, Debgoods, Debgoods1 FROM MLD005 WHERE Debvouchseq = 2").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub BudgetPeriodMovedToItsMonth()
        ' Check32 of ctsUpdateGL and of ctsGL: an old Budget row keeps its period as a number, 2015.3
        ' for March 2015; the row of account K1000 is moved to that month.
        For Each cts As Object In {New ctsUpdateGL(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL)),
                                   New ctsGL(0, BL, New quanoNex.DataFunctionsDB(False, "", 0, BL), New quanoNex.DataFunctions(False, "", 0, BL))}
            Company(cts.GetType().Name)
            BL.ExecuteSQL(1, "CREATE TABLE Budget (BudgetAcctNum TEXT(10), BudgetPeriod DOUBLE, BudgetAmount DOUBLE, [Date Entered] DATETIME, [Entered By] TEXT(10), [Date Updated] DATETIME, [Updated By] TEXT(10))")
            BL.ExecuteSQL(1, "INSERT INTO Budget (BudgetAcctNum, BudgetPeriod, BudgetAmount) VALUES ('K1000', 2015.3, 500)")
            Assert.True(CBool(cts.GetType().GetMethod("Check32", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cts, Nothing)))
            Assert.Equal({1, 1}, {"", "WHERE BudgetPeriod = #2015-03-01#"}.Select(Function(w) CInt(BL.ExecuteDataTable(1, "SELECT Count(*) FROM Budget " & w).Rows(0)(0))))
        Next
    End Sub
End Class
