' Upgrades the general-ledger database in steps that reshape tables and repair data. It describes
' the MLG005/MLG005T voucher layout, backs those tables up into "Old" copies, and runs numbered
' checks. The checks fill missing VAT codes, reset a report name, widen a column, convert numeric
' budget periods to dates and add VAT columns. Each check and the backup step returns True only
' when it reaches its end; an exception leaves the default False for the caller. The schema checks
' read the SchemaTableT snapshot and pick SQL syntax by g_nDatabaseType, 0 or 1, while Check32
' relies on ReturnWhole and DateLiteral.
Imports System.Data.OleDb
Imports System.Globalization
Imports vallaTro.DatabaseFunctionBL

Partial Public Class ctsGL

  ''' <summary>
  ''' Fills the MLG005 table descriptor with column names, types, lengths, indexes and boolean
  ''' defaults, without touching the database itself.
  ''' </summary>
  Private Sub CompanyMLG005(ByVal bTempFlag As Boolean)
    Try
      ' ReDim takes upper bounds, so this allows 33 fields, 2 indexes, a 3-column primary key, a
      ' 1-column second index and 3 bit defaults; adding a column means raising the matching bound
      ' first.
      ReDim MLG005.Fields(32)
      ReDim MLG005.Indexes(1)
      ReDim MLG005.Indexes(0).Fields(2)
      ReDim MLG005.Indexes(1).Fields(0)
      ReDim MLG005.BitDefault(2)
      ' The temporary flag changes only the table name, so MLG005T gets exactly the same layout as
      ' MLG005.
      If bTempFlag = True Then
        MLG005.Name = "MLG005T"
      Else
        MLG005.Name = "MLG005"
      End If
      MLG005.Fields(0).Name = "Bkgvouchergr"
      MLG005.Fields(0).Type = adWChar
      MLG005.Fields(0).Len = 3
      MLG005.Fields(1).Name = "Bkgvoucher"
      MLG005.Fields(1).Type = 3
      MLG005.Fields(2).Name = "Bkgvouchseq"
      MLG005.Fields(2).Type = 3
      MLG005.Fields(3).Name = "Bkgentrydate"
      MLG005.Fields(3).Type = 7
      MLG005.Fields(4).Name = "Bkgvoudate"
      MLG005.Fields(4).Type = 7
      MLG005.Fields(5).Name = "Bkgacctnum"
      MLG005.Fields(5).Type = adWChar
      MLG005.Fields(5).Len = 10
      MLG005.Fields(6).Name = "BkgacctnumOpp"
      MLG005.Fields(6).Type = adWChar
      MLG005.Fields(6).Len = 10
      MLG005.Fields(7).Name = "Bkgtext"
      MLG005.Fields(7).Type = adWChar
      MLG005.Fields(7).Len = 100
      MLG005.Fields(8).Name = "BkgamountDebit"
      MLG005.Fields(8).Type = 5
      MLG005.Fields(9).Name = "BkgamountCredit"
      MLG005.Fields(9).Type = 5
      MLG005.Fields(10).Name = "Bkgvouseqvat"
      MLG005.Fields(10).Type = 3
      MLG005.Fields(11).Name = "BkgTranNr"
      MLG005.Fields(11).Type = 3
      MLG005.Fields(12).Name = "BkgFCCode"
      MLG005.Fields(12).Type = adWChar
      MLG005.Fields(12).Len = 3
      MLG005.Fields(13).Name = "BkgFCAmount"
      MLG005.Fields(13).Type = 5
      MLG005.Fields(14).Name = "BkgExchRate"
      MLG005.Fields(14).Type = 5
      MLG005.Fields(15).Name = "BkgVATBase"
      MLG005.Fields(15).Type = 5
      MLG005.Fields(16).Name = "BkgVATCode"
      MLG005.Fields(16).Type = adWChar
      MLG005.Fields(16).Len = 4
      MLG005.Fields(17).Name = "BkgVATPercent"
      MLG005.Fields(17).Type = 5
      MLG005.Fields(18).Name = "BkgVATIncl"
      MLG005.Fields(18).Type = adBoolean
      ' Each boolean column is listed in BitDefault by name right after it is defined, so the
      ' three entries match the three adBoolean fields.
      MLG005.BitDefault(0) = "BkgVATIncl"
      MLG005.Fields(19).Name = "BkgVATFixed"
      MLG005.Fields(19).Type = adBoolean
      MLG005.BitDefault(1) = "BkgVATFixed"
      MLG005.Fields(20).Name = "BkgOrigin"
      MLG005.Fields(20).Type = 3
      MLG005.Fields(21).Name = "BkgVATPaid"
      MLG005.Fields(21).Type = adBoolean
      MLG005.BitDefault(2) = "BkgVATPaid"
      MLG005.Fields(22).Name = "BkgVATPaidDate"
      MLG005.Fields(22).Type = 7
      MLG005.Fields(23).Name = "BkgCC"
      MLG005.Fields(23).Type = adWChar
      MLG005.Fields(23).Len = 10
      MLG005.Fields(24).Name = "BkgCO"
      MLG005.Fields(24).Type = adWChar
      MLG005.Fields(24).Len = 10
      MLG005.Fields(25).Name = "Bkgvoucher1"
      MLG005.Fields(25).Type = adWChar
      MLG005.Fields(25).Len = 10
      MLG005.Fields(26).Name = "Bkgtext1"
      MLG005.Fields(26).Type = adWChar
      MLG005.Fields(26).Len = 100
      MLG005.Fields(27).Name = "Date Entered"
      MLG005.Fields(27).Type = 7
      MLG005.Fields(28).Name = "Entered By"
      MLG005.Fields(28).Type = adWChar
      MLG005.Fields(28).Len = 10
      MLG005.Fields(29).Name = "Date Updated"
      MLG005.Fields(29).Type = 7
      MLG005.Fields(30).Name = "Updated By"
      MLG005.Fields(30).Type = adWChar
      MLG005.Fields(30).Len = 10
      MLG005.Fields(31).Name = "BkgVatpUsed"
      MLG005.Fields(31).Type = 5
      MLG005.Fields(32).Name = "ICCode"
      MLG005.Fields(32).Type = adWChar
      MLG005.Fields(32).Len = 100

      ' Transaction number, voucher and sequence together identify one voucher line; Check36 uses
      ' the same triple to find the line before a given one.
      MLG005.Indexes(0).Name = "PrimaryKey"
      MLG005.Indexes(0).Fields(0).Name = "BkgTranNr"
      MLG005.Indexes(0).Fields(1).Name = "Bkgvoucher"
      MLG005.Indexes(0).Fields(2).Name = "Bkgvouchseq"
      MLG005.Indexes(0).PrimaryKey = True
      MLG005.Indexes(1).Name = "BkgacctnumKey"
      MLG005.Indexes(1).Fields(0).Name = "Bkgacctnum"
      MLG005.Indexes(1).PrimaryKey = False
      MLG005.SetDefault = False
    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Copies MLG005 into "Old MLG005" when bMLG005 is set, and MLG005T into "Old MLG005T" when bMLG005T
  ''' is set. Returns True only when every requested copy ran without an error. The first failed
  ''' copy stops the loop and leaves the result False.
  ''' </summary>
  Private Function Step1_Voucher(ByVal bMLG005 As Boolean, ByVal bMLG005T As Boolean) As Boolean
    Dim bError As Boolean
    Dim nValue As Long
    Dim sFrom As String
    Dim sTo As String
    Dim sSQL As String
    Dim bInUse As Boolean

    Try
      ' Pass 1 handles MLG005 and pass 2 handles MLG005T; a pass whose flag is off leaves sFrom
      ' empty and does no work.
      For nValue = 1 To 2
        sFrom = ""
        sTo = ""
        Select Case nValue
          Case 1
            If bMLG005 = False Then Exit Select
            sFrom = "Old MLG005"
            sTo = "MLG005"
          Case 2
            If bMLG005T = True Then
              sFrom = "Old MLG005T"
              sTo = "MLG005T"
            End If
        End Select
        'Do it only if need to transform
        bInUse = False
        If Len(sFrom) > 0 Then
          'Check if table exists
          If BLLDF.TableExists(1, sFrom) Then
            ' A False result from DeleteTable is treated as the table being in use, so its rows
            ' are deleted and the table itself is kept for refilling.
            bInUse = Not BLLDF.DeleteTable(1, sFrom)
            If bInUse = True Then
              sSQL = "DELETE [" & sFrom & "].* FROM [" & sFrom & "];"
              BLLDF.ExecuteSQL(1, sSQL)
            End If
          End If

          ' Err is cleared here so that only a failure of the copy statement below sets bError.
          Err.Number = 0

          ' An emptied table that was kept is refilled with INSERT, while a dropped or absent one
          ' is recreated by SELECT INTO.
          If bInUse = True Then
            sSQL = "INSERT INTO [" & sFrom & "] SELECT " & sTo & " .* FROM " & sTo & ";"
          Else
            sSQL = "SELECT " & sTo & ".* INTO [" & sFrom & "] FROM " & sTo & ";"
          End If
          BLLDF.ExecuteSQL(1, sSQL)
          bError = (Err.Number <> 0)
        End If


        ' bError is not reset between passes, so a skipped pass keeps the earlier value; leaving
        ' here returns the default False.
        If bError = True Then Exit Function
      Next nValue

      Step1_Voucher = True

    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Makes sure the MLCTF entry with code GLR01 names BALANCE.RPT, saving it through SaveCTF only
  ''' when it differs.
  ''' </summary>
  Private Function Check37() As Boolean
    Dim sSQL As String
    Dim dvDataView As DataView

    Try


      If BLLDF.TableExists(1, "MLCTF") = True Then
        Dim sError As String
        sError = "37"

        Dim sTemp As String
        Dim sCode As String
        Dim sTable As String

        sCode = "GLR01"
        sTable = "MLCTF"

        sSQL = "SELECT * FROM [MLCTF] where Code = '" & sCode & "' "
        dvDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        ' When no GLR01 row exists, nothing is created and the check still returns True.
        If dvDataView.Count <> 0 Then
          sTemp = Format(dvDataView(0).Item("Text").ToString, "{0}")
          ' The comparison is upper-cased, so "balance.rpt" already counts as correct and is not
          ' saved again.
          If UCase(sTemp) <> "BALANCE.RPT" Then
            g_DatafunctionsDB.SaveCTF("GLR01", "BALANCE.RPT")
          End If
        End If

      End If

      Check37 = True

    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Fills empty VAT codes on MLG005T lines that have a positive VAT base by copying the code from
  ''' the line just before them in the same voucher and transaction.
  ''' </summary>
  Private Function Check36() As Boolean

    Dim sSQL As String
    Dim dvData1 As DataView
    Dim dvData As DataView
    Dim nVoucher As Integer
    Dim nVouchSeq As Short
    Dim nTranNr As Integer
    Dim sVatCode As String
    Try

      sSQL = "SELECT MLG005T.BkgVATBase, MLG005T.BkgVATCode, MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq, MLG005T.Bkgacctnum "
      sSQL = sSQL & "FROM MLG005T "
      ' Only lines with a positive VAT base, a blank or Null VAT code and a non-empty account are
      ' selected.
      sSQL = sSQL & "WHERE ((MLG005T.[BkgVATBase]>0)) "
      sSQL = sSQL & "AND (((MLG005T.[BkgVATCode]='')) OR ((MLG005T.[BkgVATCode] Is Null))) "
      sSQL = sSQL & "AND ((MLG005T.[Bkgacctnum]<>'')) "
      dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

      If dvData.Count <> 0 Then
        For nCount As Short = 0 To dvData.Count - 1
          ' Each key value goes through text and GetValue before conversion, so the later SQL gets
          ' plain numbers.
          nVoucher = CInt(g_DataFunctions.GetValue(Format(dvData(nCount).Item("Bkgvoucher").ToString, "{0}"), False))
          nVouchSeq = CShort(g_DataFunctions.GetValue(Format(dvData(nCount).Item("Bkgvouchseq").ToString, "{0}"), False))
          nTranNr = CInt(g_DataFunctions.GetValue(Format(dvData(nCount).Item("BkgTranNr").ToString, "{0}"), False))
          sSQL = "SELECT MLG005T.BkgVATCode "
          sSQL = sSQL & "FROM MLG005T "
          sSQL = sSQL & "WHERE ((MLG005T.[Bkgvoucher]=" & nVoucher & ")) "
          sSQL = sSQL & "AND ((MLG005T.[BkgTranNr]=" & nTranNr & ")) "
          ' The preceding line is the same transaction and voucher with sequence one lower; for
          ' example, voucher 500, transaction 7, sequence 3 looks up sequence 2.
          sSQL = sSQL & "AND ((MLG005T.[Bkgvouchseq]=" & nVouchSeq - 1 & "))"
          dvData1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
          ' A line without a predecessor, such as sequence 0, is left unchanged; a predecessor
          ' whose own code is empty copies an empty code.
          If dvData1.Count <> 0 Then
            sVatCode = Format(dvData1(0).Item("BkgVATCode").ToString, "{0}")
            ' Quotes in the copied code are doubled so they stay inside the SQL string literal.
            sSQL = "UPDATE MLG005T SET MLG005T.BkgVATCode='" & Replace(sVatCode, "'", "''") & "' "
            sSQL = sSQL & "WHERE ((MLG005T.[Bkgvoucher]=" & nVoucher & ")) "
            sSQL = sSQL & "AND ((MLG005T.[BkgTranNr]=" & nTranNr & ")) "
            sSQL = sSQL & "AND ((MLG005T.[Bkgvouchseq]=" & nVouchSeq & "))"
            BLLDF.ExecuteSQL(1, sSQL)
          End If
        Next
      End If

      dvData = Nothing
      dvData1 = Nothing

      Check36 = True

    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Widens MLG001.Chagroup to 10 characters when the schema snapshot shows it is shorter.
  ''' </summary>
  Private Function Check35() As Boolean
    Dim dvData As DataView = Nothing
    Dim bIsConverted As Boolean = False
    Dim nLength As Short
    Dim afieldinfo As DataRow()
    Dim sSQLtext As String = String.Empty
    Try

      afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
      If afieldinfo.Length > 0 Then

        afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Chagroup'")
        If afieldinfo.Length > 0 Then
          ' The length comes from the CHARACTER_MAXIMUM_LENGTH column of the schema row.
          nLength = CShort(afieldinfo(0)("CHARACTER_MAXIMUM_LENGTH"))
        End If

        ' True only when the column exists and is under 10 long, so a missing column or one of 10
        ' or more is left alone.
        bIsConverted = afieldinfo.Length > 0 AndAlso nLength < 10

        If bIsConverted = True Then

          ' Type 0 takes the TEXT(n) syntax and type 1 the dbo-qualified NVARCHAR syntax.
          If g_nDatabaseType = 0 Then
            sSQLtext = "ALTER TABLE MLG001 ALTER COLUMN Chagroup TEXT(10);"

          ElseIf g_nDatabaseType = 1 Then
            sSQLtext = "ALTER TABLE dbo.MLG001 ALTER COLUMN Chagroup [NVARCHAR](10)"
          End If

          BLLDF.ExecuteSQL(1, sSQLtext)
        End If

      End If

      Check35 = True

    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Cuts off the fraction by text. For 2015.3, the invariant text is "2015.3", Left keeps "2015."
  ''' and it is read back as 2015. Zero or negative input returns 0. The text is written and read
  ''' with the invariant culture, so the current culture does not change the result.
  ''' </summary>
  Private Function ReturnWhole(ByVal dWhat As Double) As Double
    Dim dResult As Double
    Dim nPlace As Integer

    Try
      If dWhat > 0 Then
        Dim sTemp As String = dWhat.ToString(CultureInfo.InvariantCulture)
        ' InStr is 1-based and returns 0 when there is no point, so a whole value such as 2015 is
        ' returned unchanged.
        nPlace = InStr(sTemp, ".")
        If nPlace > 0 Then
          Dim sWhole As String = Left(sTemp, nPlace)
          dResult = Double.Parse(sWhole, NumberStyles.Float, CultureInfo.InvariantCulture)
        Else
          dResult = dWhat
        End If
      End If

      ReturnWhole = dResult

    Catch ex As Exception
    End Try

  End Function
  ''' <summary>
  ''' Formats a date for a SQL condition: type 0 gets a #yyyy-MM-dd# literal, and any other type
  ''' gets a quoted yyyyMMdd string, both culture-independent.
  ''' </summary>
  Private Function DateLiteral(ByVal dWhat As Date) As String
    If g_nDatabaseType = 0 Then
      Return "#" & dWhat.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & "#"
    End If
    Return "'" & dWhat.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "'"
  End Function
  ''' <summary>
  ''' Converts Budget periods stored as year.month numbers into real dates, either adding a new row
  ''' or rewriting the existing one, unless a row for that account and date already exists.
  ''' </summary>
  Private Function Check32() As Boolean

    Dim sError As String
    Dim sSQL As String
    Dim dvData As DataView
    Dim dvData1 As DataView
    Dim nCount As Long
    Dim dTemp As Double
    Dim dValue As Double
    Dim sTableName As String
    Dim sAcctNum As String
    Dim dAmount As Double
    Dim dPeriod As Double
    Dim sNewPeriod As String
    Dim sWhere As String
    Dim objActualfield As quanoNex.CreateutField
    Dim sCaller As String

    Try

      sTableName = "Budget"
      sError = "32"
      If BLLDF.TableExists(1, "Budget") = True Then

        sSQL = "SELECT * FROM [Budget] "
        dvData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If dvData.Count <> 0 Then
          For nCount = 0 To dvData.Count - 1
            ' A new field builder is made for each row, so field values from one budget row do not
            ' carry into the next.
            objActualfield = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            sAcctNum = Format(dvData(nCount).Item("BudgetAcctNum").ToString, "{0}")
            dPeriod = g_DataFunctions.GetValue(Format(dvData(nCount).Item("Budgetperiod").ToString, "{0}"), False)
            dAmount = g_DataFunctions.GetValue(Format(dvData(nCount).Item("BudgetAmount").ToString, "{0}"), False)
            ' The month is the fraction times 100: 2015.3 minus 2015 gives about 0.3 with floating
            ' error, and rounding turns 29.99… into 30.
            dValue = dPeriod - ReturnWhole(dPeriod)
            dTemp = Math.Round(dValue * 100)
            ' Only 10, 20, …, 90 are handled, so months 1 to 9 convert; whole years and fractions
            ' such as .11 or .12 are skipped.
            Select Case dTemp
              Case 10
                sNewPeriod = CStr(ReturnWhole(dPeriod)) & "/01"

                ' A row already holding the converted date stops the conversion, so running the
                ' check again adds or changes nothing.
                sSQL = "SELECT * FROM Budget Where BudgetAcctNum= '" & Replace(sAcctNum, "'", "''") & "'  AND BudgetPeriod = " & DateLiteral(CDate(sNewPeriod)) & " "
                dvData1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' For month 1 a new row is inserted with the account, date and amount, and the
                ' numeric-period row stays in place.
                If dvData1.Count = 0 Then
                  objActualfield.SetSQLFields("BudgetAcctNum", sAcctNum, 1)
                  objActualfield.SetSQLFields("Budgetperiod", CStr(CDate(sNewPeriod)), 2)
                  objActualfield.SetSQLFields("BudgetAmount", CStr(dAmount), 0)
                  objActualfield.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                  objActualfield.SetSQLFields("Entered By", "NTGL", 1)
                  arrField = objActualfield.GetSQLFields
                  BLLDF.AddData(1, arrField, "Budget")
                End If
              Case 20, 30, 40, 50, 60, 70, 80, 90
                ' Integer division gives the month, so 30 \ 10 is 3 and the text becomes
                ' "2015/03".
                sNewPeriod = CStr(ReturnWhole(dPeriod)) & "/" & Format(CLng(dTemp) \ 10, "00")

                sSQL = "SELECT * FROM Budget Where BudgetAcctNum= '" & Replace(sAcctNum, "'", "''") & "'  AND BudgetPeriod = " & DateLiteral(CDate(sNewPeriod)) & " "
                dvData1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If dvData1.Count = 0 Then
                  ' For months 2 to 9 only the period is set, so the existing row keeps its other
                  ' values and gets the date in place.
                  objActualfield.SetSQLFields("Budgetperiod", CStr(CDate(sNewPeriod)), 2)

                  ReDim arrField(0)
                  arrField = objActualfield.GetSQLFields

                  '++ Check for other fields
                  ReDim Preserve arrWhere(0)
                  arrWhere(0).Name = "BudgetAcctNum"
                  arrWhere(0).Value = " = '" & Replace(sAcctNum, "'", "''") & "'"

                  ReDim Preserve arrWhere(1)
                  arrWhere(1).Name = "BudgetPeriod"
                  ' Round-trip invariant formatting writes the stored double exactly, with a point
                  ' as decimal separator, so it matches the original row.
                  arrWhere(1).Value = " = " & dPeriod.ToString("R", CultureInfo.InvariantCulture)

                  '** Update data
                  sWhere = "SELECT * FROM Budget Where BudgetAcctNum= '" & Replace(sAcctNum, "'", "''") & "'  AND BudgetPeriod = " & dPeriod.ToString("R", CultureInfo.InvariantCulture) & " "
                  BLLDF.UpdateDataWithValidation(1, arrField, "Budget", arrWhere, sWhere)
                End If
            End Select
          Next nCount
        End If
      End If
      Check32 = True
    Catch ex As Exception
    End Try


  End Function
  ''' <summary>
  ''' Adds four columns to MLG004 when the schema snapshot lacks them: three BIT flags defaulting to
  ''' 0 and one 10-character text column.
  ''' </summary>
  Private Function Check40() As Boolean
    Dim sError As String
    Dim sSQL As String
    Dim dvData As DataView = Nothing
    Dim bIsConverted As Boolean = False
    Try

      Dim afieldinfo As DataRow()

      afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG004'")
      If afieldinfo.Length > 0 Then

        afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VatUrproduktion'")
        ' Each column is tested on its own, so a partly upgraded table only gets the columns it is
        ' missing.
        bIsConverted = afieldinfo.Length <= 0
        Dim sSQLtext As String = String.Empty
        If bIsConverted = True Then


          ' For type 0 the flag column is nullable with default 0; for type 1 it is NOT NULL with
          ' default 0.
          If g_nDatabaseType = 0 Then
            sSQLtext = "ALTER TABLE MLG004 ADD COLUMN VatUrproduktion BIT DEFAULT 0 NULL;"

          ElseIf g_nDatabaseType = 1 Then
            sSQLtext = "ALTER TABLE dbo.MLG004 ADD VatUrproduktion BIT NOT NULL DEFAULT 0;"
          End If

          BLLDF.ExecuteSQL(1, sSQLtext)
        End If


        afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VATImportTax'")
        bIsConverted = afieldinfo.Length <= 0
        sSQLtext = String.Empty
        If bIsConverted = True Then

          If g_nDatabaseType = 0 Then
            sSQLtext = "ALTER TABLE MLG004 ADD COLUMN VATImportTax BIT DEFAULT 0 NULL;"

          ElseIf g_nDatabaseType = 1 Then
            sSQLtext = "ALTER TABLE dbo.MLG004 ADD VATImportTax BIT NOT NULL DEFAULT 0;"
          End If

          BLLDF.ExecuteSQL(1, sSQLtext)
        End If

        ' VATKontoItax is text, not a flag, so it gets no default value.
        afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VATKontoItax'")
        bIsConverted = afieldinfo.Length <= 0
        sSQLtext = String.Empty
        If bIsConverted = True Then

          If g_nDatabaseType = 0 Then
            sSQLtext = "ALTER TABLE MLG004 ADD COLUMN VATKontoItax TEXT(10);"

          ElseIf g_nDatabaseType = 1 Then
            sSQLtext = "ALTER TABLE dbo.MLG004 ADD VATKontoItax [NVARCHAR](10)"
          End If

          BLLDF.ExecuteSQL(1, sSQLtext)
        End If

        afieldinfo = SchemaTableT.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VatCompensation'")
        bIsConverted = afieldinfo.Length <= 0
        sSQLtext = String.Empty
        If bIsConverted = True Then

          If g_nDatabaseType = 0 Then
            sSQLtext = "ALTER TABLE MLG004 ADD COLUMN VatCompensation BIT DEFAULT 0 NULL;"

          ElseIf g_nDatabaseType = 1 Then
            sSQLtext = "ALTER TABLE dbo.MLG004 ADD VatCompensation BIT NOT NULL DEFAULT 0;"
          End If

          BLLDF.ExecuteSQL(1, sSQLtext)
        End If

      End If
      Check40 = True

    Catch ex As Exception

    End Try


  End Function

End Class
