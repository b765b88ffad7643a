' Does a caller's part for the library surface that cymerix itself never calls: makes a new file
' database through the Jet replacement, builds the tables of ten 007 modules with their ct* classes,
' runs their cts* structure update once, and calls one entry of 002, 010, 011, 017 and 012 on rows
' it inserts.
Imports bradeZo
Imports melraNo.innGlobal
Imports vallaTro

Module LibraryExample
    ReadOnly BL As New DatabaseFunctionBL(0)

    Sub Main()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "LibraryExample.mdb")
        If IO.File.Exists(sFile) Then IO.File.Delete(sFile)
        Dim sConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile & ";"
        Call New ADOX.Catalog().Create(sConn)
        ' Slot 1 is the company file; slot 0 (main tables such as ESRInfo) is the same file here.
        BL.InitDB(0, 2, "", sFile, "", "", False)
        BL.InitDB(1, 2, "", sFile, "", "", False)
        Console.WriteLine("database: " & sFile)

        For Each ct As Object In {New ctCRM(0, BL), New ctService(0, BL), New ctOrder(0, BL), New ctStocks(0, BL), New ctPOS(0, BL),
                                  New ctFA(0, BL), New ctCD(0, BL), New ctLIC(0, BL), New ctObject(0, BL), New ctWebPanel(0, BL)}
            Console.WriteLine(Build(ct))
        Next

        ' The structure update, as TableStructure drives ctsGL: the column and index rowsets, an old
        ' and a current version stamp, every named step, then RunTableStructureAlways.
        Dim dtIndex, dtColumn As DataTable
        Using con = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection()
            con.ConnectionString = sConn : con.Open()
            dtIndex = con.GetSchema("Indexes") : dtColumn = con.GetSchema("Columns")
        End Using
        Dim gv As New ixleNia.innFormats With {.g_sDateFormat = New fenmeTia.InitVars().GetDateFormat}
        Dim DF As New quanoNex.DataFunctions(False, "", 0, BL)
        Dim DFDB As New quanoNex.DataFunctionsDB(False, "", 0, BL)
        Console.WriteLine(Update(New ctsCRM(0, BL) With {.GlobalVariables = gv, .g_DatafunctionsDB1 = DFDB, .g_Datafunctions1 = DF}, dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsOrder(0, BL) With {.GlobalVariables = gv, .DataFunctionsDB = DFDB, .DataFunctions = DF}, dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsStocks(0, BL, DFDB, DF, BL), dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsService(0, BL), dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsPOS(0, BL, gv), dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsCD(0, BL) With {.g_DatafunctionsDB1 = DFDB, .g_Datafunctions1 = DF}, dtIndex, dtColumn))
        Console.WriteLine(Update(New ctsObject(0, BL), dtIndex, dtColumn))
        Console.WriteLine(Update(New welvanixWebPanel(0, BL) With {.GlobalVariables = gv, .DataFunctionsDB = DFDB, .DataFunctions = DF}, dtIndex, dtColumn))
        Call New ctsFA(0, BL).RunTableStructure()
        Console.WriteLine("ctsFA: RunTableStructure done")

        ' Rows for the library entries.
        BL.AddData(0, Fields("Company", "1", "Description", "'PostFinance'", "VESRNr", "'01-12345-6'"), "ESRInfo")
        BL.AddData(1, Fields("Orhnum", "1001", "Orhcusnum", "7"), "MLO002")
        BL.AddData(1, Fields("Adrname", "'Meier AG'", "Adrzipc", "'8000'", "Adrplace", "'Zurich'"), "MLA001")
        BL.AddData(1, Fields("Code", "'APINV'", "Text", "'420'"), "MLCTF")
        BL.AddData(1, Fields("Code", "'ARINV'", "Text", "'1250'"), "MLCTF")

        Dim ODF As New drareRio.OrderDataFunctions
        Dim sVESR As String = BL.ExecuteDataTable(1, "SELECT VESRNr FROM ESRInfo").Rows(0)(0).ToString
        Dim sOrder As String = BL.ExecuteDataTable(1, "SELECT Orhnum FROM MLO002").Rows(0)(0).ToString
        Dim sRef As String = Right(New String("0"c, 26) & sOrder, 26)
        Console.WriteLine("002 order {0}: VESR number {1}, reference {2} check digit {3}", sOrder, ODF.PrepareVESRNr(sVESR), sRef, ODF.ReturnCheckDigit(sRef))

        Dim sField As String = New zalroTix.CRMDataFunctions(False, "", 0).GetAdrsFieldName1(3)
        Console.WriteLine("010 CRM address field 3: {0} = {1}", sField, BL.SelectDataTable(1, Fields(sField, ""), "MLA001", Fields(), Fields()).Rows(0)(0))

        Console.WriteLine("011 AP counter APINV: " & New priveNor.APFunctionsDB(0, BL, DF, DFDB).GetCounterValue("APINV", ""))
        Console.WriteLine("017 AR counter ARINV: " & New zenraRo.ARFunctionsDB(0, BL, DF, DFDB).GetCounterValue("ARINV", ""))

        Dim Filter As New landeTia.SALEmpFilters With {.ZipCode = "8000"}
        Dim nFound As Integer = BL.SelectDataTable(1, Fields("Adrzipc", ""), "MLA001", Fields(), Fields()).Rows.Cast(Of DataRow).Count(Function(r) r(0).ToString = Filter.ZipCode)
        Console.Write("012 SALEmpFilters ZipCode {0}: {1} address(es);", Filter.ZipCode, nFound)
        Filter.ClearValues()
        Console.WriteLine(" after ClearValues ZipCode = '{0}'", Filter.ZipCode)
    End Sub

    ''' <summary>
    ''' Creates every missing table that GetTableNames(1, n) names, and GetTableNames(0, n) where the
    ''' class has CreateMainTable; ctPOS through its CheckNewPOSTables.
    ''' </summary>
    Function Build(ByVal ct As Object) As String
        Dim nTables As Integer, sMissing As String = ""
        If TypeOf ct Is ctPOS Then ct.CheckNewPOSTables(25)
        Dim nFirst As Integer = If(TypeOf ct Is ctService OrElse TypeOf ct Is ctOrder OrElse TypeOf ct Is ctStocks, 0, 1)
        For nWhat As Integer = nFirst To 1
            For n As Integer = 1 To 300
                Dim sTable As String = ct.GetTableNames(nWhat, n)
                If sTable <> "" Then
                    nTables += 1
                    If Not BL.TableExists(nWhat, sTable) AndAlso (TypeOf ct Is ctPOS OrElse Not If(nWhat = 0, ct.CreateMainTable(sTable), ct.CreateCompanyTable(sTable))) Then sMissing &= " [" & sTable & "]"
                End If
            Next
        Next
        Return TypeName(ct) & ": " & nTables & " tables" & If(sMissing = "", ", all there", ", not created:" & sMissing)
    End Function

    ''' <summary>Runs every named step of a cts* class once, then its RunTableStructureAlways.</summary>
    Function Update(ByVal cts As Object, ByVal dtIndex As DataTable, ByVal dtColumn As DataTable) As String
        Dim nSteps As Integer, sFailed As String = ""
        cts.dtIndex1 = dtIndex : cts.dtColumn1 = dtColumn
        Dim bCD As Boolean = TypeOf cts Is ctsCD ' ctsCD has no versions and no RunTableStructureAlways
        If Not bCD Then cts.OldVersion = "0000.0000.0000" : cts.CurVersion = "0001.0000.0001"
        For n As Short = 0 To 300
            Dim sStep As String = cts.GetStructureName(n)
            If sStep <> "" Then
                nSteps += 1
                If Not cts.RunTableStructure(sStep) Then sFailed &= " " & sStep
            End If
        Next
        If Not bCD Then cts.RunTableStructureAlways()
        Return TypeName(cts) & ": " & nSteps & " steps" & If(sFailed = "", ", all True", ", False:" & sFailed)
    End Function

    Function Fields(ByVal ParamArray nv() As String) As utField()
        Dim a(nv.Length \ 2 - 1) As utField
        For i As Integer = 0 To a.Length - 1
            a(i).Name = nv(2 * i) : a(i).Value = nv(2 * i + 1)
        Next
        Return a
    End Function
End Module
