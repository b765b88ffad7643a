' Builds the SQL text that reads rows of dbo.MLG005T in a chosen order, and keeps the table of
' report label texts used by the general-ledger reports. PrepReportVarsGL must run first. It sizes
' and fills sReportVars with key and default-text pairs, lets the language INI file override the
' texts, and copies the result into sReportOrigVarsGL. GetReportVarsLangGL then replaces selected
' entries with the text from one language column of the Reports table. When that column is null it
' falls back to the copy, and when the key is missing it inserts a new row for that key. Every
' routine swallows exceptions, so a failure leaves the query string or the arrays partly built
' instead of raising an error.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing


Partial Module modGLReportFunctions
  
  Private dvTemp As DataView
  ''' <summary>
  ''' Holds a Short that is tested as a Boolean, which Option Strict Off allows: any nonzero value
  ''' makes the leading sort key descending. The tie-breaker columns always stay ascending.
  ''' </summary>
  Private m_bDesc As Short
  ''' <summary>
  ''' Selects the leading ORDER BY column in CreateJournal_SQL. Values that have no Case of their
  ''' own, such as 3, 7 or 13 to 15, fall to the voucher-number ordering.
  ''' </summary>
  Private m_nSort As Short

  ''' <summary>
  ''' Returns the complete SELECT statement as a string. It never runs the query. If an exception
  ''' occurs, the caller gets whatever text had been built so far, which is String.Empty if the
  ''' failure came before the SELECT was started.
  ''' </summary>
  Private Function CreateJournal_SQL() As String
    Dim vSortSQL As String
    Dim vDirection As String
    Dim vDateString As String

    CreateJournal_SQL = String.Empty

    Try

      ' Because m_nSort is set to 0 here, the Select Case below takes the entry-date branch on
      ' every call.
      m_nSort = 0
      If m_bDesc Then
        vDirection = "DESC"
      Else
        vDirection = "ASC"
      End If

      ' Every branch appends BkgVoucher, BkgTranNr and Bkgvouchseq, so rows with equal leading
      ' keys stay in voucher order, and the text ends with ";". For example, m_bDesc = 1 with
      ' m_nSort = 1 gives "Bkgacctnum DESC, BkgVoucher, BkgTranNr, Bkgvouchseq;".
      Select Case m_nSort
        Case 0 'MLG005T.BkgEntryDate'
          vSortSQL = "BkgEntryDate " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 1 'MLG005T.BkgAcctNum'
          vSortSQL = "Bkgacctnum " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 2 'MLG005T.BkgAcctNumOpp'
          vSortSQL = "BkgacctnumOpp " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 4 'MLG005T.BkgVoucherGr'
          vSortSQL = "Bkgvouchergr " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 5 'MLG005T.BkgVouDate'
          vSortSQL = "Bkgvoudate " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 6 'MLG005T.BkgText'
          vSortSQL = "Bkgtext " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 8 'MLG005T.BkgFCCode'
          vSortSQL = "BkgFCCode " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 9 'MLG005T.BkgExchRate'
          vSortSQL = "BkgExchRate " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 10 'MLG005T.BkgFCAmount'
          vSortSQL = "BkgFCAmount " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 11 'MLG005T.BkgVATCode'
          vSortSQL = "BkgVATCode " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 12 'MLG005T.BkgVATBase'
          vSortSQL = "BkgVATBase " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        ' Cases 16 and 17 put their column names in brackets because those names contain spaces.
        Case 16 'Bkgtransdate'
          vSortSQL = "[Date Entered] " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        Case 17 'Bkgexptransdate'
          vSortSQL = "[Date Updated] " & vDirection & ", BkgVoucher" & ", BkgTranNr" & ", Bkgvouchseq;"
        ' In this fallback the direction applies to BkgVoucher itself, which is the first key
        ' here.
        Case Else
          vSortSQL = "BkgVoucher " & vDirection & ", BkgTranNr" & ", Bkgvouchseq;"
      End Select


      ' A nonzero g_nActYearCurrent starts the range at the active calendar year's start date;
      ' zero starts it at the previous year's start date.
      If (globalVarsGL.g_nActYearCurrent) Then
        ' SQL Server CONVERT style 101 reads mm/dd/yyyy. g_sDateFormat must produce that layout,
        ' or the server fails to convert the date or reads day and month the other way round.
        vDateString = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
      Else
        vDateString = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
      End If

      CreateJournal_SQL = "SELECT * FROM dbo.MLG005T "
      ' The filter text is appended straight after the table name, so it must bring its own WHERE
      ' keyword. It must also hold no ORDER BY, because one is added below.
      If (globalVarsGL.g_bFilterFlag) Then
        CreateJournal_SQL = CreateJournal_SQL & globalVarsGL.g_sSQLFilter
      Else
        ' Both branches add the same lower bound on Bkgentrydate, so g_bTelvania does not change
        ' the query text.
        If (Not globalVarsGL.g_bTelvania) Then
          CreateJournal_SQL = CreateJournal_SQL & "WHERE " & "((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & vDateString & "',101))) "
        Else
          CreateJournal_SQL = CreateJournal_SQL & "WHERE " & "((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & vDateString & "',101))) "
        End If
      End If

      ' Without a filter and with ascending order, the result reads "SELECT * FROM dbo.MLG005T
      ' WHERE ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'<start>',101)))  ORDER BY BkgEntryDate
      ' ASC, BkgVoucher, BkgTranNr, Bkgvouchseq;". The doubled space before ORDER BY does no harm.
      CreateJournal_SQL = CreateJournal_SQL & " ORDER BY " & vSortSQL

    Catch ex As Exception

    End Try

  End Function
  ''' <summary>
  ''' Walks positions 1 to nWhatCount of nVarPtrs; element 0 is never read, so the array needs an
  ''' upper bound of at least nWhatCount. Each value is a row index into sReportVars, and both
  ''' arrays must already be filled by PrepReportVarsGL.
  ''' </summary>
  Public Sub GetReportVarsLangGL(ByVal nVarPtrs As Short(), ByVal nWhatCount As Integer, ByVal nWhatLang As Integer)
    Dim dvView As DataView
    Dim bRet As Boolean
    Dim nCtr As Integer
    Dim sLabel As String
    Dim nNewVarPtr As Integer
    Dim tMyField As quanoNex.CreateutField

    ' One Try covers the whole loop. The first exception ends it, so the entries already handled
    ' keep their new text and the rest keep their previous text.
    Try

      ' Names the language column to read; for example, nWhatLang = 2 gives "Label 2".
      sLabel = "Label " & Format(nWhatLang, "")

      For nCtr = 1 To nWhatCount
        nNewVarPtr = nVarPtrs(nCtr)

        dvView = New DataView
        ' Searches the Reports table for the row whose Variable field equals the entry's key from
        ' column 1.
        bRet = FindADORecord(0, 1, dvView, "Reports", "Variable", sReportVars(nNewVarPtr, 1), "", False)
        ' Requires a successful search and a legacy Err number of either 0 or 3021. Any other
        ' outcome is treated as a missing key.
        If (bRet And (Err.Number = 0 Or Err.Number = 3021)) Then
          ' A row that has no text for this language falls back to the copy saved by
          ' PrepReportVarsGL.
          If (Not IsDBNull(dvView.Item(0).Item(sLabel))) Then
            sReportVars(nNewVarPtr, 2) = Format(dvView.Item(0).Item(sLabel), "{0}")
          Else
            sReportVars(nNewVarPtr, 2) = sReportOrigVarsGL(nNewVarPtr)
          End If
        Else
          ' When the key is missing, a new Reports row is inserted so the key can be translated
          ' later. That row holds the key, cut to 50 characters, and the current text in "Label
          ' 0".
          tMyField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
          tMyField.SetSQLFields("Variable", Left(sReportVars(nNewVarPtr, 1), 50), 1)
          tMyField.SetSQLFields("Label 0", sReportOrigVarsGL(nNewVarPtr), 1)
          ' arrField is cleared first so the new field list cannot be mixed with one from an
          ' earlier pass.
          arrField = Nothing
          arrField = tMyField.GetSQLFields
          BLLDF.AddData(1, arrField, "Reports")
          ' The entry shows the saved text right away, without waiting for a second lookup.
          sReportVars(nNewVarPtr, 2) = sReportOrigVarsGL(nNewVarPtr)
        End If
      Next nCtr

    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Rebuilds both label arrays from scratch. Column 1 of sReportVars holds the lookup key and
  ''' column 2 holds the text to display. Indexing starts at 1, and slot 0 is left unused.
  ''' </summary>
  Public Sub PrepReportVarsGL()
    Dim nCtr As Short
    Dim sString As String
    Dim sIniVar As String

    Try

      ' ReDim without Preserve discards the earlier contents, so calling this again undoes any
      ' language texts applied by GetReportVarsLangGL.
      ReDim sReportOrigVarsGL(globalVarsGL.NUM_REPORT_VARS + 3)

      ReDim sReportVars(globalVarsGL.NUM_REPORT_VARS + 3, 2)

      ' Entries 1 to 114 are filled with hard-coded defaults. NUM_REPORT_VARS + 3 must be at least
      ' 114, or an assignment raises an exception and every later entry stays Nothing. The keys
      ' are what GetReportVarsLangGL matches against the Variable field.
      sReportVars(1, 1) = "Doc_Label_Title_71"
      sReportVars(1, 2) = "Balance Sheet as of"

      sReportVars(2, 1) = "Doc_Label_Titel_72"
      sReportVars(2, 2) = "Income Statement from"

      sReportVars(3, 1) = "Doc_Label_Title_73"
      sReportVars(3, 2) = "General Ledger"

      sReportVars(4, 1) = "Doc_Label_Title_74"
      sReportVars(4, 2) = "Ledger"

      sReportVars(5, 1) = "Doc_Label_Title_75"
      sReportVars(5, 2) = "VAT Statement"

      sReportVars(6, 1) = "Doc_Label_Title_76"
      sReportVars(6, 2) = "Trial Balance Sheet as of"

      sReportVars(7, 1) = "Doc_Label_Title_77"
      sReportVars(7, 2) = "Trial Income Statement from"

      sReportVars(8, 1) = "Doc_Label_Page"
      sReportVars(8, 2) = "Page"

      sReportVars(9, 1) = "Doc_Label_Date"
      sReportVars(9, 2) = "Date"

      sReportVars(10, 1) = "Doc_Label_Accounting_Year"
      sReportVars(10, 2) = "Accounting Year"

      sReportVars(11, 1) = "Doc_Label_Account"
      sReportVars(11, 2) = "Account"

      sReportVars(12, 1) = "Doc_Label_Description"
      sReportVars(12, 2) = "Description"

      sReportVars(13, 1) = "Doc_Label_Assets"
      sReportVars(13, 2) = "Assets"

      sReportVars(14, 1) = "Doc_Label_Liabilities"
      sReportVars(14, 2) = "Liabilities"

      sReportVars(15, 1) = "Doc_Label_Income"
      sReportVars(15, 2) = "Income"

      sReportVars(16, 1) = "Doc_Label_Loss"
      sReportVars(16, 2) = "Loss"

      sReportVars(17, 1) = "Doc_Label_Balance_Total"
      sReportVars(17, 2) = "Balance Sheet Balances"

      sReportVars(18, 1) = "Doc_Label_Expenses"
      sReportVars(18, 2) = "Expenses"

      sReportVars(19, 1) = "Doc_Label_Income_Total"
      sReportVars(19, 2) = "Income Statement Balances"

      sReportVars(20, 1) = "Doc_Label_Account_Op"
      sReportVars(20, 2) = "Opp.-Acct."

      sReportVars(21, 1) = "Doc_Label_Voucher_Nr"
      sReportVars(21, 2) = "Voucher Nr."

      sReportVars(22, 1) = "Doc_Label_Voucher_Text"
      sReportVars(22, 2) = "Text"

      sReportVars(23, 1) = "Doc_Label_Debit"
      sReportVars(23, 2) = "Debit"

      sReportVars(24, 1) = "Doc_Label_Credit"
      sReportVars(24, 2) = "Credit"

      sReportVars(25, 1) = "Doc_Label_Voucher_Date"
      sReportVars(25, 2) = "Date"

      sReportVars(26, 1) = "Doc_Label_Balance"
      sReportVars(26, 2) = "Balance"

      sReportVars(27, 1) = "Doc_Label_VAT_Code"
      sReportVars(27, 2) = "Code"

      sReportVars(28, 1) = "Doc_Label_Computed_Basis"
      sReportVars(28, 2) = "Basis"

      sReportVars(29, 1) = "Doc_Label_Tax_Computed"
      sReportVars(29, 2) = "Computed"

      sReportVars(30, 1) = "Doc_Label_Tax_Booked"
      sReportVars(30, 2) = "Booked"

      sReportVars(31, 1) = "Doc_Label_Tax_Difference"
      sReportVars(31, 2) = "Difference"

      sReportVars(32, 1) = "Doc_Label_Total_VAT"
      sReportVars(32, 2) = "Total VAT"

      sReportVars(33, 1) = "Doc_Label_Previous"
      sReportVars(33, 2) = "Prev. Year"

      sReportVars(34, 1) = "Doc_Label_Title_70"
      sReportVars(34, 2) = "Chart of Accounts"

      sReportVars(35, 1) = "Doc_Label_Title_78"
      sReportVars(35, 2) = "Trial Booking Journal"

      sReportVars(36, 1) = "Doc_Label_Grand_Total"
      sReportVars(36, 2) = "Grand Total"

      sReportVars(37, 1) = "Doc_Label_Voucher_Amount"
      sReportVars(37, 2) = "Amount"

      sReportVars(38, 1) = "Doc_Label_Total"
      sReportVars(38, 2) = "Total"

      sReportVars(39, 1) = "Doc_Label_Title_79"
      sReportVars(39, 2) = "VAT Report 2"

      sReportVars(40, 1) = "Doc_Label_Type_AR"
      sReportVars(40, 2) = "Accounts Receivable"

      sReportVars(41, 1) = "Doc_Label_Type_AP"
      sReportVars(41, 2) = "Accounts Payable"

      sReportVars(42, 1) = "Doc_Label_VAT_Amount"
      sReportVars(42, 2) = "VAT Amount"

      sReportVars(43, 1) = "Doc_Label_Revenue"
      sReportVars(43, 2) = "Revenue"

      sReportVars(44, 1) = "Doc_Label_VAT_Base"
      sReportVars(44, 2) = "VAT Base"

      sReportVars(45, 1) = "Doc_Label_FCCode"
      sReportVars(45, 2) = "FC"

      sReportVars(46, 1) = "Doc_Label_ExchRate"
      sReportVars(46, 2) = "Exch.Rate"

      sReportVars(47, 1) = "Doc_Label_FCAmount"
      sReportVars(47, 2) = "FC-Amount"

      sReportVars(48, 1) = "Doc_Label_KZ"
      sReportVars(48, 2) = "KZ"

      sReportVars(49, 1) = "Doc_Label_StartBalance"
      sReportVars(49, 2) = "Start Balance"

      sReportVars(50, 1) = "Doc_Label_Budget"
      sReportVars(50, 2) = "Budget"

      sReportVars(51, 1) = "Doc_Label_Diff"
      sReportVars(51, 2) = "Diff"

      sReportVars(52, 1) = "Doc_Label_Title_80"
      sReportVars(52, 2) = "FC-Translation"

      sReportVars(53, 1) = "Doc_Label_Saldo"
      sReportVars(53, 2) = "Balance"

      sReportVars(54, 1) = "Doc_Label_Exchange"
      sReportVars(54, 2) = "Exchange"

      sReportVars(55, 1) = "Doc_Label_COC"
      sReportVars(55, 2) = "Comp. Curr."

      sReportVars(56, 1) = "Doc_Label_Profit"
      sReportVars(56, 2) = "Profit"

      sReportVars(57, 1) = "Doc_Label_Text"
      sReportVars(57, 2) = "Text"

      sReportVars(58, 1) = "Doc_Label_Div"
      sReportVars(58, 2) = "Diff."

      sReportVars(59, 1) = "Doc_Label_Title_81"
      sReportVars(59, 2) = "Depriciation"

      sReportVars(60, 1) = "Doc_Label_Value"
      sReportVars(60, 2) = "Value"

      sReportVars(61, 1) = "Doc_Label_Depr"
      sReportVars(61, 2) = "Depr."

      sReportVars(62, 1) = "Doc_Label_Title_82"
      sReportVars(62, 2) = "VAT-Table"

      sReportVars(63, 1) = "Doc_Label_Title_821"
      sReportVars(63, 2) = "Unbalanced Transactions"

      sReportVars(64, 1) = "Doc_Label_Voucher_Group"
      sReportVars(64, 2) = "Group"

      sReportVars(65, 1) = "Doc_Label_Type"
      sReportVars(65, 2) = "Type"

      sReportVars(66, 1) = "Doc_Label_VAT_Included"
      sReportVars(66, 2) = "Incl."

      sReportVars(67, 1) = "Doc_Label_VAT_Deduction"
      sReportVars(67, 2) = "Ded. %"

      sReportVars(68, 1) = "Doc_Label_Amount"
      sReportVars(68, 2) = "Amount"

      sReportVars(69, 1) = "Doc_Label_Title_826"
      sReportVars(69, 2) = "Cost Center Statement from"

      sReportVars(70, 1) = "Doc_Label_Title_828"
      sReportVars(70, 2) = "Cost Object Statement from"

      sReportVars(71, 1) = "Doc_Label_Trial"
      sReportVars(71, 2) = "Trial Bookings (MLG005T)"

      sReportVars(72, 1) = "Doc_Label_Final"
      sReportVars(72, 2) = "Final Bookings (MLG005)"

      sReportVars(73, 1) = "Doc_Label_Title_832"
      sReportVars(73, 2) = "Budget Report (Yearly)"

      sReportVars(74, 1) = "Doc_Label_Title_834"
      sReportVars(74, 2) = "Budget Report (Quarterly)"

      sReportVars(75, 1) = "Doc_Label_Q1"
      sReportVars(75, 2) = "Quarter 1"

      sReportVars(76, 1) = "Doc_Label_Q2"
      sReportVars(76, 2) = "Quarter 2"

      sReportVars(77, 1) = "Doc_Label_Q3"
      sReportVars(77, 2) = "Quarter 3"

      sReportVars(78, 1) = "Doc_Label_Q4"
      sReportVars(78, 2) = "Quarter 4"

      sReportVars(79, 1) = "Doc_Label_Title_835"
      sReportVars(79, 2) = "Budget Report (Monthly)"

      sReportVars(80, 1) = "Doc_Label_CC"
      sReportVars(80, 2) = "CC"

      sReportVars(81, 1) = "Doc_Label_CO"
      sReportVars(81, 2) = "CO"

      sReportVars(82, 1) = "Doc_Label_Title_836"
      sReportVars(82, 2) = "Account Sheet Reports"

      sReportVars(83, 1) = "Doc_Label_AcctCode"
      sReportVars(83, 2) = "Account Code"

      sReportVars(84, 1) = "Doc_Label_AcctDescription"
      sReportVars(84, 2) = "Account Description"

      sReportVars(85, 1) = "Doc_Label_Title_837"
      sReportVars(85, 2) = "VAT Statement Comparison"

      sReportVars(86, 1) = "Doc_Label_VATTurnover"
      sReportVars(86, 2) = "VAT TurnOver based on Statement"

      sReportVars(87, 1) = "Doc_Label_January"
      sReportVars(87, 2) = "January"

      sReportVars(88, 1) = "Doc_Label_February"
      sReportVars(88, 2) = "February"

      sReportVars(89, 1) = "Doc_Label_March"
      sReportVars(89, 2) = "March"

      sReportVars(90, 1) = "Doc_Label_April"
      sReportVars(90, 2) = "April"

      sReportVars(91, 1) = "Doc_Label_May"
      sReportVars(91, 2) = "May"

      sReportVars(92, 1) = "Doc_Label_June"
      sReportVars(92, 2) = "June"

      sReportVars(93, 1) = "Doc_Label_July"
      sReportVars(93, 2) = "July"

      sReportVars(94, 1) = "Doc_Label_August"
      sReportVars(94, 2) = "August"

      sReportVars(95, 1) = "Doc_Label_September"
      sReportVars(95, 2) = "September"

      sReportVars(96, 1) = "Doc_Label_October"
      sReportVars(96, 2) = "October"

      sReportVars(97, 1) = "Doc_Label_November"
      sReportVars(97, 2) = "November"

      sReportVars(98, 1) = "Doc_Label_December"
      sReportVars(98, 2) = "December"

      sReportVars(99, 1) = "Doc_Label_CS"
      sReportVars(99, 2) = "KST Cost Sharing"

      sReportVars(100, 1) = "Doc_Label_Title_Matrix"
      sReportVars(100, 2) = "Cost Statement Matrix"

      sReportVars(101, 1) = "Doc_Label_CostCenter"
      sReportVars(101, 2) = "Cost Center"

      sReportVars(102, 1) = "Doc_Label_CostObject"
      sReportVars(102, 2) = "Cost Object"

      sReportVars(103, 1) = "Doc_Label_non_VAT_Base"
      sReportVars(103, 2) = "non-VAT Base"

      sReportVars(104, 1) = "Doc_Label_Fixed"
      sReportVars(104, 2) = "Fixed VAT-Records"

      sReportVars(105, 1) = "Doc_Label_Budget_Total"
      sReportVars(105, 2) = "Budget Balances"

      sReportVars(106, 1) = "Doc_Label_TotalKT"
      sReportVars(106, 2) = "Total CO"

      sReportVars(107, 1) = "Doc_Label_KA"
      sReportVars(107, 2) = "Type of Costs"

      sReportVars(108, 1) = "Doc_Label_KT"
      sReportVars(108, 2) = "Cost Object"

      sReportVars(109, 1) = "Doc_Label_Umlage"
      sReportVars(109, 2) = "Shares in the costs"

      sReportVars(110, 1) = "Doc_Label_Deck"
      sReportVars(110, 2) = "Contribution margin"

      sReportVars(111, 1) = "Doc_Label_PrevPrevious"
      sReportVars(111, 2) = "Prev. Prev. Year"

      sReportVars(112, 1) = "Doc_Label_Title_ca"
      sReportVars(112, 2) = "Cost Accounting Validation"

      sReportVars(113, 1) = "Doc_Label_Title_caMatrix"
      sReportVars(113, 2) = "Cost Accounting Matrix"

      sReportVars(114, 1) = "Doc_Label_IncomeS"
      sReportVars(114, 2) = "Income Statement"

      ' Only indexes 1 to NUM_REPORT_VARS get an INI override and a copy in sReportOrigVarsGL.
      For nCtr = 1 To globalVarsGL.NUM_REPORT_VARS

        If (globalvars.g_bLngFileOK) Then
          ' For example, nCtr = 12 reads the key "RV12" in the "Report Variables" section, which
          ' can replace the default "Description".
          sIniVar = "RV" & Format(nCtr, "")
          sString = profile.ReadProfileString("Report Variables", sIniVar, globalVarsGL.g_sGLRepLngFile)
          ' Length.ToString gives text such as "0", and Option Strict Off compares it as a number.
          ' The test therefore means "length greater than zero", so an empty INI value keeps the
          ' default.
          If (sString.Length.ToString > 0) Then
            sReportVars(nCtr, 2) = sString.ToString
          End If
        End If

        ' The saved copy includes any INI override. It is the fallback GetReportVarsLangGL uses
        ' when a language column is null or a key is missing from the table.
        sReportOrigVarsGL(nCtr) = sReportVars(nCtr, 2)

      Next nCtr

    Catch ex As Exception

    End Try
  End Sub

End Module
