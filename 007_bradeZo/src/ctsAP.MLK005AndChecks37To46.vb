' Repairs and upgrades an accounts-payable database in place. One group of methods recalculates
' VAT on MLK005 voucher lines whose stored rate no longer matches the rate table, and each
' numbered CheckNN method applies one data fix or schema change. Most statements run through BLLDF
' on connection 1. Schema checks read the SchemaTableT snapshot, which this file never refreshes,
' instead of querying the database again. CorrectMLK005 drives CheckMLK005, and the two share the
' class fields rsK and rsV. Every method swallows exceptions, so its Boolean result is the only
' sign of failure: it stays False if an exception escapes before the method sets it True.
Option Strict Off
Option Explicit On

Imports melraNo

Partial Public Class ctsAP


    ''' <summary>
    ''' Finds the type 'Z' lines of one supplier voucher and passes each line's two linked sequence
    ''' numbers to CheckMLK005. The result means only that the scan finished; the results of the
    ''' CheckMLK005 calls are ignored.
    ''' </summary>
    Private Function CorrectMLK005(ByVal lWhatSup As Long, ByVal sWhatV As String) As Boolean

        Dim lseq As Long
        Dim lOtherSeq As Long
        Dim MLK005Temp As DataView
        Dim i As Integer


        Try

            '===== Supplier Side

            Dim pSQL As String
            ' Apostrophes in the voucher number are doubled so that it stays inside its SQL string
            ' literal. The supplier number is a Long and is concatenated unquoted.
            pSQL = "SELECT MLK005.* From MLK005 WHERE (((MLK005.Kresupnum)=" & lWhatSup & ") AND ((MLK005.Krevoucher)='" & Replace(sWhatV, "'", "''") & "') AND ((MLK005.Kretype)='Z'));"

            MLK005Temp = BLLDF.ExecuteDataTable(1, pSQL).DefaultView

            If MLK005Temp.Count > 0 Then
                For i = 0 To MLK005Temp.Count - 1
                    ' Val of an empty or null-derived string gives 0, so a line with no Krevatseq
                    ' or Kreotherseq link is skipped by the > 0 tests below.
                    lseq = Val(MLK005Temp(i).Item("Krevatseq").ToString)
                    lOtherSeq = Val(MLK005Temp(i).Item("Kreotherseq").ToString)

                    If lseq > 0 Then CheckMLK005(lWhatSup, sWhatV, lseq)
                    If lOtherSeq > 0 Then CheckMLK005(lWhatSup, sWhatV, lOtherSeq)

                Next
            End If

            MLK005Temp = Nothing
            ' Set True even when no 'Z' lines matched, so an empty voucher counts as success.
            CorrectMLK005 = True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rechecks one MLK005 line, keyed by supplier, voucher and sequence. If its stored VAT rate
    ''' differs from the rate currently valid for its VAT category, it rewrites the line's VAT and
    ''' goods amounts. It then rewrites the line linked through Krevatseq. Returns True only when
    ''' the first update ran.
    ''' </summary>
    Private Function CheckMLK005(ByVal lWhatSup As Long, ByVal sWhatV As String, ByVal lWhatseq As Long) As Boolean

        Dim SQL As String
        Dim curAmount As Double
        Dim curAmount1 As Double
        Dim curCost As Double
        Dim curExchRate As Double
        Dim CalcVat As Double
        Dim d1 As Date
        Dim d2 As Date
        Dim CalcVatGross As Double
        Dim VatPercent2 As Double
        Dim VatPercent As Double
        Dim AmountNoVat As Double
        Dim AmountNoVat1 As Double
        Dim VatTypeX As String
        Dim VatInclu As Boolean

        Dim lseq As Long
        Dim sCurr As String
        Dim sCurr1 As String

        Try
            SQL = "SELECT * FROM MLK005 WHERE Kresupnum = " & lWhatSup & " And Krevoucher = '" & Replace(sWhatV, "'", "''") & "' And Krevouchseq = " & lWhatseq

            ' rsK is a class field, not a local. Here it holds the line being checked, and it is
            ' reassigned further down to the linked line.
            rsK = BLLDF.ExecuteDataTable(1, SQL).DefaultView

            If rsK.Count > 0 Then

                ' The rate is chosen by the entry date when the entry date holds a valid date, and
                ' otherwise by the voucher date.
                If Information.IsDate(rsK.Item(0).Item("Kreentrydate")) Then
                    d1 = rsK.Item(0).Item("Kreentrydate")
                Else
                    d1 = rsK.Item(0).Item("Krevoudate")
                End If

                VatTypeX = rsK.Item(0).Item("Krevatcat").ToString
                ' A line with no VAT category is left unchanged and the method returns False.
                If Len(VatTypeX) > 0 Then
                    ' CalcVat holds the rate stored on the line. It is compared with the table
                    ' rate below to decide whether anything must change.
                    CalcVat = g_DataFunctions.GetValue1(rsK.Item(0).Item("Krevatp").ToString)
                    SQL = "SELECT * FROM MLG004 WHERE Vatcat = '" & Replace(VatTypeX, "'", "''") & "'"
                    rsV = BLLDF.ExecuteDataTable(1, SQL).DefaultView

                    If rsV.Count > 0 Then
                        VatPercent = g_DataFunctions.GetValue1(rsV.Item(0).Item("Vatpercent").ToString)
                        VatPercent2 = g_DataFunctions.GetValue1(rsV.Item(0).Item("Vatpercent2").ToString)
                        ' This direct assignment throws if VatInclu is DBNull. The outer Catch
                        ' then ends the method with False.
                        VatInclu = rsV.Item(0).Item("VatInclu") 'If this Vat is included in Cost or not

                        ' A category can carry a second rate. The second rate replaces the first
                        ' only when it is nonzero and Vatdate2 is a real date on or before d1. A
                        ' zero or earlier OLE Automation value counts as unset.
                        If VatPercent2 <> 0 Then
                            If Not IsDBNull(rsV.Item(0).Item("Vatdate2")) Then
                                d2 = rsV.Item(0).Item("Vatdate2")
                                If d2.ToOADate > 0 Then
                                    If (d2 <= d1) Then
                                        VatPercent = VatPercent2
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' If the category is missing from MLG004, VatPercent stays 0 and VatInclu
                    ' stays False. A line with a nonzero stored rate is then recalculated at a
                    ' zero rate.
                    If CalcVat <> VatPercent Then

                        ' The link to the companion line is read now, because rsK is overwritten
                        ' before that line is updated.
                        lseq = Val(rsK.Item(0).Item("Krevatseq").ToString)

                        sCurr = rsK.Item(0).Item("Krecurrency").ToString
                        ' An empty transaction currency defaults to "CHF". An empty second
                        ' currency defaults to the class value CompanyCurrency1.
                        If Len(sCurr) <= 0 Then sCurr = "CHF"
                        sCurr1 = rsK.Item(0).Item("Krecurrency1").ToString
                        If Len(sCurr1) <= 0 Then sCurr1 = CompanyCurrency1

                        ' When both currencies are the same, the stored exchange rate is ignored
                        ' and 1 is used. A zero rate is also forced to 1 so that converted amounts
                        ' are never zeroed.
                        If sCurr = sCurr1 Then
                            curExchRate = 1
                        Else
                            curExchRate = g_DataFunctions.GetValue1(rsK.Item(0).Item("Kreexchrate").ToString)
                        End If
                        If curExchRate = 0 Then curExchRate = 1
                        curAmount = g_DataFunctions.GetValue1(rsK.Item(0).Item("Kreamount").ToString)
                        curAmount1 = g_DataFunctions.GetValue1(rsK.Item(0).Item("Kreamount1").ToString)

                        '===== Calculate Vat amount (VatTypeX="" doesn't exist >> Vat Formula =0 )
                        If VatInclu Then
                            'Vat always calculated like this
                            CalcVatGross = g_DataFunctionsDB.ReturnRoundedNum(VatPercent * curAmount / (1 + VatPercent), sCurr)
                            ' VAT-inclusive example: with curAmount 107.7 and VatPercent 0.077,
                            ' the VAT is 0.077*107.7/1.077 = 7.7 and the goods amount is 107.7 -
                            ' 7.7 = 100. Both values are rounded for currency sCurr.
                            AmountNoVat = g_DataFunctionsDB.ReturnRoundedNum(curAmount - CalcVatGross, sCurr)
                        Else
                            'NON-Vat calculated like this
                            CalcVatGross = g_DataFunctionsDB.ReturnRoundedNum(VatPercent * curAmount, sCurr)
                            ' VAT-exclusive example: with curAmount 100 and VatPercent 0.077, the
                            ' VAT is 7.7 and the goods amount is 100 - 7.7 = 92.3. The rate is
                            ' applied as a plain factor, with no division by 100.
                            AmountNoVat = g_DataFunctionsDB.ReturnRoundedNum(curAmount - CalcVatGross, sCurr)
                        End If

                        '===== transaction in companys currency (Reporting currency)
                        curCost = g_DataFunctionsDB.ReturnRoundedNum1(CalcVatGross * curExchRate, CompanyFormat1, DecimalDigits1, False) 'with this convertion only Vat is calculated !

                        ' Both converted values use the exchange rate and the company formatting
                        ' and decimals. For example, a VAT of 7.7 at rate 1.1 gives curCost 8.47,
                        ' and goods of 100 give AmountNoVat1 110.
                        AmountNoVat1 = g_DataFunctionsDB.ReturnRoundedNum1(AmountNoVat * curExchRate, CompanyFormat1, DecimalDigits1, False)

                        ' Writes the new VAT, rate and goods values back to the line that was
                        ' checked, in both currencies.
                        SQL = "UPDATE MLK005 Set "
                        SQL = SQL & "Krevatamount = " & CalcVatGross & ", "
                        SQL = SQL & "Krevatamount1 = " & curCost & ", "
                        SQL = SQL & "Krevatp = " & VatPercent & ", "
                        SQL = SQL & "Kregoods = " & AmountNoVat & ", "
                        SQL = SQL & "Kregoods1 = " & AmountNoVat1 & " "
                        SQL = SQL & "WHERE "
                        SQL = SQL & "Kresupnum = " & lWhatSup & " AND "
                        SQL = SQL & "Krevoucher = '" & Replace(sWhatV, "'", "''") & "' AND "
                        SQL = SQL & "Krevouchseq = " & lWhatseq & " "
                        BLLDF.ExecuteSQL(1, SQL)

                        CheckMLK005 = True
                        If Err.Number <> 0 Then CheckMLK005 = False


                        If CheckMLK005 Then

                            ' Fetched only to confirm that the linked line exists. The linked line
                            ' receives the new VAT as its amount, this line's original gross
                            ' amounts as its goods values, and the new rate.
                            SQL = "SELECT * FROM MLK005 WHERE Kresupnum = " & lWhatSup & " And Krevoucher = '" & Replace(sWhatV, "'", "''") & "' And Krevouchseq = " & lseq
                            rsK = BLLDF.ExecuteDataTable(1, SQL).DefaultView

                            If rsK.Count > 0 Then

                                SQL = "UPDATE MLK005 Set "
                                SQL = SQL & "Kreamount = " & CalcVatGross & ", "
                                SQL = SQL & "Kreamount1 = " & curCost & ", "
                                SQL = SQL & "Krevatp = " & VatPercent & ", "
                                SQL = SQL & "Kregoods = " & curAmount & ", "
                                SQL = SQL & "Kregoods1 = " & curAmount1 & " "
                                SQL = SQL & "WHERE "
                                SQL = SQL & "Kresupnum = " & lWhatSup & " AND "
                                SQL = SQL & "Krevoucher = '" & Replace(sWhatV, "'", "''") & "' AND "
                                SQL = SQL & "Krevouchseq = " & lseq & " "
                                BLLDF.ExecuteSQL(1, SQL)

                                CheckMLK005 = True
                                If Err.Number <> 0 Then CheckMLK005 = False
                            End If

                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Clears the VAT links, VAT category, VAT rate, inclusion flag and special-VAT flag on the
    ''' first line of every split voucher of type R or G. The first line's amounts are left as they
    ''' are.
    ''' </summary>
    Public Function Check33() As Boolean

        Try
            Dim SQL As String
            SQL = "UPDATE MLK005 "
            SQL = SQL & "SET MLK005.Krevatseq = Null, "

            SQL = SQL & "MLK005.Kreotherseq = Null, "
            SQL = SQL & "MLK005.Krevatinclu = False, "

            SQL = SQL & "MLK005.Krevatp = Null, "
            SQL = SQL & "MLK005.Krevatcat = Null, "
            SQL = SQL & "MLK005.KrespecialVAT =0 "

            ' Only rows with a nonzero split flag, type R or G, and voucher sequence 1 are
            ' touched.
            SQL = SQL & "WHERE (((MLK005.Kresplitflag)<>0) AND ((MLK005.Kretype) In ('R','G')) AND ((MLK005.Krevouchseq)=1));"

            BLLDF.ExecuteSQL(1, SQL)

            Check33 = True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Makes sure the control-table entries APR02 to APR04 mention their standard report files. An
    ''' entry is overwritten with just the report name whenever its text does not already contain
    ''' that name.
    ''' </summary>
    Public Function Check16() As Boolean

        Dim nCounter As Integer
        Dim sTemp As String
        Dim sTemp2 As String
        Dim sStandReport As String

        sStandReport = ""
        Try

            nCounter = 2

            Do While nCounter <= 4
                Select Case nCounter
                    Case 2
                        sStandReport = "AP02L.RPT"
                    Case 3
                        sStandReport = "AP03L.RPT"
                    Case 4
                        sStandReport = "AP04P.RPT"
                End Select
                ' Format with "00" pads the counter to two digits, so counter 2 builds the code
                ' "APR02".
                sTemp = "APR" & Format(nCounter, "00")
                sTemp2 = g_DataFunctionsDB.GetCTF(sTemp, "")
                ' InStr returns 0 both when the name is absent and when GetCTF yields an empty
                ' string, so a blank entry is also rewritten.
                If InStr(sTemp2, sStandReport) = 0 Then

                    Dim utObj As New quanoNex.CreateutField(g_nDatabaseType, DateFormat1)

                    '== Reset Where Clause
                    Erase arrWhere
                    ' arrWhere and arrField are class-level arrays. Erase followed by ReDim
                    ' Preserve(0) leaves exactly one where-condition, Code = 'APRnn', for
                    ' UpdateData.
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & sTemp & "'"

                    ' The single field assignment, Text set to the report name, is built by the
                    ' helper object and handed to UpdateData as arrField.
                    utObj.SetSQLFields("Text", sStandReport, 1)
                    Erase arrField
                    arrField = utObj.GetSQLFields()
                    BLLDF.UpdateData(1, arrField, "MLCTF", arrWhere)
                End If
                nCounter = nCounter + 1
            Loop


            Check16 = True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Replaces null exchange-group values in MLF010 with an empty string, so later comparisons see
    ''' '' instead of NULL.
    ''' </summary>
    Public Function Check10() As Boolean

        Try
            Dim SQL As String
            SQL = "UPDATE MLF010 "
            SQL = SQL & "SET MLF010.CurExchGrp = ''"
            SQL = SQL & "WHERE (([MLF010].[CurExchGrp] Is Null));"
            BLLDF.ExecuteSQL(1, SQL)

            Check10 = True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Removes every MLCTF control entry whose code begins with "APR". Among these are APR02 to
    ''' APR04, which Check16 fills.
    ''' </summary>
    Public Function Check7() As Boolean

        Try
            Dim FunctionWasChecked As String
            Dim SQL As String
            Dim sUpdateString As String
            Dim datatyp As String

            FunctionWasChecked = "MLCTF"
            datatyp = "39"
            sUpdateString = "Deleting Field"

            sUpdateString = "APRxx entries"
            SQL = "DELETE Left([Code],3) AS Expr1 From MLCTF WHERE (((Left([Code],3))='APR'));"

            BLLDF.ExecuteSQL(1, SQL)
            Check7 = True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Adds the Kreslipinfo flag column to ReservedInvoice when the table exists and the snapshot
    ''' shows the column missing. If the table is absent, nothing runs and the result is still True.
    ''' </summary>
    Public Function Check46() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String


        Try
            sUpdatedTable = "ReservedInvoice"
            sCHECK = "46"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice'")

            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice' AND COLUMN_NAME = 'Kreslipinfo'")
                ' bCheckBit is True exactly when the column is missing, which keeps the check safe
                ' to run repeatedly.
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "Kreslipinfo"
                    ' When g_nDatabaseType is 0, the Access-style dialect is used (ADD COLUMN,
                    ' TEXT(n)). Otherwise the dbo-qualified SQL Server form with bracketed types
                    ' is used.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ReservedInvoice] ADD COLUMN Kreslipinfo BIT DEFAULT 0 NULL;"
                    Else
                        ' On this branch the column is NOT NULL with DEFAULT 0, so existing rows
                        ' are filled with 0 when the column is added.
                        sSQL = "ALTER TABLE dbo.[ReservedInvoice] ADD Kreslipinfo [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            Check46 = True


        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 50-character Krevoucher1 text column to ReservedInvoice when the table exists and
    ''' the column is missing.
    ''' </summary>
    Public Function Check45() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String

        Try
            sUpdatedTable = "ReservedInvoice"
            sCHECK = "45"
            Err.Number = 0

            rscheck = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice'")

            If rscheck.Length > 0 Then

                rscheck = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice' AND COLUMN_NAME = 'Krevoucher1'")
                bCheckBit = If(rscheck.Length > 0, False, True)

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "ReservedInvoice"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [ReservedInvoice] ADD COLUMN Krevoucher1 TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE dbo.[ReservedInvoice] ADD Krevoucher1 [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check45 = True

        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Widens Supplier Pay Centers.Description to 50 characters. The data is copied out to a Dummy
    ''' column and the indexed column is rebuilt at the new width.
    ''' </summary>
    Private Function Check44() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String
        Dim lCheckLength As Integer

        Try
            Dim iStep As Integer
            sUpdatedTable = "Supplier Pay Centers"
            sCHECK = "44"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If rscheck.Length > 0 Then

                rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'Description'")
                If rscheck.Length > 0 Then
                    ' CInt throws on a DBNull maximum length. The outer Catch then returns False
                    ' before any step runs.
                    lCheckLength = CInt(rscheck(0).Item("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' If the Description column is absent from the snapshot, lCheckLength stays 0, so
                ' the rebuild runs and step 4's DROP COLUMN fails.
                bCheckBit = If(lCheckLength < 50, True, False)

                If bCheckBit Then
                    ' The step order matters. Data is saved to Dummy before Description is
                    ' dropped, and the indexes that include Description are dropped before the
                    ' column itself. An exception at any step skips all later steps and returns
                    ' False.
                    For iStep = 1 To 8
                        Select Case iStep
                            Case 1
                                sFieldData = "Adding field"
                                sUpdatedTable = "Dummy"
                                If g_nDatabaseType = 0 Then
                                    ' Dummy is 50 characters wide and the old length is under 50,
                                    ' so copying Description into it cannot cut off any value.
                                    sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN Dummy TEXT(50);"
                                Else
                                    sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD Dummy [NVARCHAR](50);"
                                End If
                            Case 2
                                sFieldData = "Updating field"
                                If g_nDatabaseType = 0 Then
                                    sSQL = "UPDATE DISTINCTROW [Supplier Pay Centers] SET [Supplier Pay Centers].Dummy = [Supplier Pay Centers].Description;"
                                Else
                                    sSQL = "UPDATE [Supplier Pay Centers] SET [Supplier Pay Centers].Dummy = [Supplier Pay Centers].Description;"
                                End If
                            Case 3
                                sFieldData = "Deleting index"
                                sUpdatedTable = "SupplierTypeKey"
                                ' The first DROP INDEX runs immediately. The second is left in
                                ' sSQL for the shared execute at the end of the loop.
                                sSQL = "DROP INDEX SupplierTypeKey ON [Supplier Pay Centers];"
                                BLLDF.ExecuteSQL(1, sSQL)
                                sSQL = "DROP INDEX SupplierKey ON [Supplier Pay Centers];"
                            Case 4
                                sFieldData = "Deleting Field"
                                sUpdatedTable = "Description"
                                ' Steps 3, 4 and 7 use one statement for both database types.
                                sSQL = "ALTER TABLE [Supplier Pay Centers] DROP COLUMN Description;"
                            Case 5
                                sFieldData = "Adding Field"
                                If g_nDatabaseType = 0 Then
                                    sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN Description TEXT(50);"
                                Else
                                    sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD Description [NVARCHAR](50);"
                                End If
                            Case 6
                                sFieldData = "Updating Field"
                                If g_nDatabaseType = 0 Then
                                    sSQL = "UPDATE DISTINCTROW [Supplier Pay Centers] SET [Supplier Pay Centers].[Description] = [Supplier Pay Centers].[Dummy];"
                                Else
                                    sSQL = "UPDATE [Supplier Pay Centers] SET [Supplier Pay Centers].[Description] = [Supplier Pay Centers].[Dummy];"
                                End If
                            Case 7
                                sFieldData = "Deleting Field"
                                sUpdatedTable = "Dummy"
                                sSQL = "ALTER TABLE [Supplier Pay Centers] DROP COLUMN Dummy;"
                            Case 8
                                ' Step 3 dropped both indexes, and SchemaTable still lists them
                                ' as it was read before, so both are made again here. The first
                                ' CREATE runs here and the second through the shared execute below.
                                sFieldData = "Adding Index"
                                sUpdatedTable = "SupplierTypeKey"
                                If g_nDatabaseType = 0 Then
                                    sSQL = "CREATE INDEX SupplierTypeKey ON [Supplier Pay Centers] (Supplier, Type, Description)"
                                Else
                                    sSQL = "CREATE NONCLUSTERED INDEX SupplierTypeKey ON [Supplier Pay Centers] (Supplier, Type, Description) ON [PRIMARY];"
                                End If
                                BLLDF.ExecuteSQL(1, sSQL)
                                sUpdatedTable = "SupplierKey"
                                sSQL = "CREATE INDEX SupplierKey ON [Supplier Pay Centers] (Supplier, Description)"
                            Case Else
                                sSQL = ""
                                Exit For
                        End Select
                        ' An empty statement is skipped. Every case fills sSQL, so only Case Else,
                        ' which never runs for steps 1 to 8, leaves it empty.
                        If Len(sSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    Next iStep
                End If
            End If
            Check44 = True

        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 255-character RefNrDisplay text column to MLK005 Info when the table exists and
    ''' lacks the column.
    ''' </summary>
    Public Function Check43() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String

        Try
            sUpdatedTable = "MLK005 Info"
            sCHECK = "43"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'MLK005 Info'")
            If rscheck.Length > 0 Then

                rscheck = SchemaTableT.Select("TABLE_NAME = 'MLK005 Info' AND COLUMN_NAME = 'RefNrDisplay'")
                Err.Number = 0
                bCheckBit = If(rscheck.Length > 0, False, True)

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "MLK005 Info"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLK005 Info] ADD COLUMN RefNrDisplay TEXT(255);"
                    Else
                        sSQL = "ALTER TABLE dbo.[MLK005 Info] ADD RefNrDisplay [NVARCHAR](255) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check43 = True

        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 255-character Details text column to MLK005 Info when the table exists and lacks
    ''' the column.
    ''' </summary>
    Public Function Check42() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String

        Try
            sUpdatedTable = "MLK005 Info"
            sCHECK = "42"


            rscheck = SchemaTableT.Select("TABLE_NAME = 'MLK005 Info'")
            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'MLK005 Info' AND COLUMN_NAME = 'Details'")
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "MLK005 Info"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLK005 Info] ADD COLUMN Details TEXT(255);"
                    Else
                        sSQL = "ALTER TABLE dbo.[MLK005 Info] ADD Details [NVARCHAR](255);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check42 = True

        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the one-character CType column to Supplier Pay Centers when the table exists and lacks
    ''' it.
    ''' </summary>
    Public Function Check41() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String

        Try
            sUpdatedTable = "Supplier Pay Centers"
            sCHECK = "41"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'CType'")
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "CType"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN CType TEXT(1);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD CType [NVARCHAR](1);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check41 = True
        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 42-character BIC column to Supplier Pay Centers when the table exists and lacks it.
    ''' </summary>
    Public Function Check40() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String


        Try
            sUpdatedTable = "Supplier Pay Centers"
            sCHECK = "40"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'BIC'")
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "BIC"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN BIC TEXT(42);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD BIC [NVARCHAR](42) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check40 = True
        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds an integer Charges column to Supplier Pay Centers when the table exists and lacks it.
    ''' No default is given, so existing rows get NULL.
    ''' </summary>
    Public Function Check39() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String


        Try
            sUpdatedTable = "Supplier Pay Centers"
            sCHECK = "39"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'Charges'")
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "Charges"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN Charges INT;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD Charges [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check39 = True
        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 42-character IBAN column to Supplier Pay Centers when the table exists and lacks
    ''' it.
    ''' </summary>
    Private Function Check38() As Boolean
        Dim rscheck As DataRow()
        Dim bCheckBit As Boolean
        Dim sCHECK As String
        Dim sUpdatedTable As String
        Dim sFieldData As String
        Dim sSQL As String


        Try
            sUpdatedTable = "Supplier Pay Centers"
            sCHECK = "38"

            rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")
            If rscheck.Length > 0 Then
                rscheck = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'IBAN'")
                bCheckBit = If(rscheck.Length > 0, False, True)
                Err.Number = 0

                sFieldData = "Adding Field"
                If bCheckBit Then
                    sUpdatedTable = "IBAN"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN IBAN TEXT(42);"
                    Else
                        sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD IBAN [NVARCHAR](42);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check38 = True
        Catch exp As Exception
        End Try
    End Function
    ''' <summary>
    ''' Fills in a missing discount due date on open first voucher lines. The date comes from
    ''' GetDiscDateA, using the line's Krecondcode and voucher date.
    ''' </summary>
    Private Function Check37() As Boolean
        Dim rscheck As DataView

        Dim lSeq As Long
        Dim sBP As String
        Dim sSQL As String
        Dim sDate As String
        Dim dDiscDueDate As String
        Dim sVoucher As String


        Try
            ' Open first lines are those with no op code, book code 0 and voucher sequence 1. The
            ' same three conditions are repeated in the UPDATE below so that only such lines are
            ' changed.
            sSQL = "SELECT MLK005.* From MLK005 WHERE (((MLK005.Kreopcode) Is Null Or (MLK005.Kreopcode)='') AND ((MLK005.Krebookcode)=0) And ((MLK005.Krevouchseq)=1));"
            rscheck = New DataView
            rscheck = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rscheck.Count > 0 Then
                ' lSeq is a row index into the result here, not a voucher sequence number.
                For lSeq = 0 To rscheck.Count - 1
                    sBP = Format(rscheck(lSeq).Item("Krecondcode").ToString, "")    '=== BP code
                    sDate = Format(rscheck(lSeq).Item("Krevoudate").ToString, "")    '=== voucher date
                    sVoucher = Format(rscheck(lSeq).Item("Krevoucher").ToString, "")

                    If Len(sBP) <> 0 Then
                        ' Only lines whose discount due date is empty are filled. Dates that are
                        ' already set are never overwritten.
                        If Len(Format(rscheck(lSeq).Item("Krediscduedate").ToString, "")) = 0 Then
                            ' An empty return from GetDiscDateA means no date could be derived,
                            ' and the line is skipped.
                            dDiscDueDate = GetDiscDateA(sBP, sDate)

                            If Len(dDiscDueDate) <> 0 Then

                                ' The update is keyed by supplier and voucher number, so only
                                ' this supplier's matching first lines get this date.
                                sSQL = "UPDATE MLK005 SET MLK005.Krediscduedate = #" & CDate(dDiscDueDate) & "# WHERE (((MLK005.Kreopcode) Is Null Or (MLK005.Kreopcode)='') AND ((MLK005.Krebookcode)=0) And ((MLK005.Krevouchseq)=1) AND ((MLK005.Kresupnum)=" & Val(rscheck(lSeq).Item("Kresupnum").ToString) & ") AND ((MLK005.Krevoucher)='" & Replace(sVoucher, "'", "''") & "'));"
                                Err.Number = 0
                                ' The inner Try keeps one failing update from ending the loop, so
                                ' the remaining lines are still processed.
                                Try
                                    BLLDF.ExecuteSQL(1, sSQL)
                                Catch exp As Exception
                                End Try
                            End If
                        End If
                    End If
                Next
            Else

                ' True is set whether or not any lines matched. Failed single updates are not
                ' reflected in the result.
                Check37 = True
            End If
            Check37 = True
        Catch exp As Exception
        End Try
    End Function
End Class
