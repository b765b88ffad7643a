' Shared general-ledger helpers for the booking forms. InitAcctInfo copies the current and
' previous accounting-year settings from the first MLG000 row into globalVarsGL, and the balance
' and recalculation routines read those year dates, labels and period counts from there. The VAT
' helpers look up a category in MLG004 and write its rates and flags into the lblVAT labels and a
' rate combo box on the form chosen by an index. CalculateVATEntries later reads those labels back
' to compute gross and VAT amounts. The recalculation routines rebuild the per-period totals in
' MLG010 from the bookings in MLG005, and most routines pick SQL Server or Access SQL from
' g_nDatabaseType. Most routines catch and discard exceptions, so a failure usually shows up only
' as 0, an empty string or False. Option Compare Text makes string comparisons with = and <> in
' this module ignore case.
Option Compare Text

Imports quanoNex
Imports fennoNex
Imports melraNo.GlobalVarsMLG
Imports melraNo.GlobalVarsACO
Imports melraNo.innGlobal

Module modGLFunctions

    ''' <summary>
    ''' The ANSI SendMessageA entry point, declared with lParam As String so the search text is
    ''' marshalled as a pointer to an ANSI string. FindComboString is the only caller in this
    ''' module.
    ''' </summary>
    Private Declare Function SendMessageStr Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    ''' <summary>
    ''' The Win32 combo box message that returns the index of the first item whose text begins with
    ''' the given string, or CB_ERR (-1) when no item matches.
    ''' </summary>
    Private Const CB_FINDSTRING As Short = &H14C
    ''' <summary>
    ''' The Win32 combo box message that limits how many characters can be typed into the edit part
    ''' of a combo box. It is Public, so forms can send it with their own SendMessage calls.
    ''' </summary>
    Public Const CB_LIMITTEXT As Short = &H141
    Private Const LOCALE_SDATE As Short = &H1D

    ''' <summary>
    ''' Returns the index of the first item in cboWhat whose text starts with sWhat. The search
    ''' begins after index nWhere; pass -1 to search from the top. If the call throws, the exception
    ''' is swallowed and the function returns 0, which is the same value as a match on the first
    ''' item.
    ''' </summary>
    Function FindComboString(ByVal cboWhat As System.Windows.Forms.ComboBox, ByVal nWhere As Integer, ByVal sWhat As String) As Long

        Try
            ' The search starts after item nWhere. When it reaches the end of the list, Windows
            ' wraps around to the top and continues up to nWhere, so any start index can find an
            ' earlier item.
            FindComboString = SendMessageStr(cboWhat.Handle.ToInt32, CB_FINDSTRING, nWhere, sWhat)

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds an input mask from g_sDateFormat. Each character that is not a slash becomes "#", and
    ''' each slash is kept. For example, "dd/MM/yyyy" gives "##/##/####". A format that uses "." or
    ''' "-" as its separator turns entirely into "#", so "dd.MM.yyyy" gives ten "#" characters.
    ''' </summary>
    Public Function GetDateMask() As String
        Dim iCount As Integer
        Dim sDateSep As String
        Dim sReturn As String = String.Empty

        sDateSep = String.Empty

        Try
            ' The separator written into the mask is always a slash, whatever separator the
            ' current locale uses.
            sDateSep = "/"
            ' Mid$ is 1-based, so the loop runs from 1 to the length of the format string. An
            ' empty format yields an empty mask. There is no Catch, so an exception still reaches
            ' the caller after the Finally block runs.
            For iCount = 1 To F.Length(globalvars.g_sDateFormat)
                If Mid$(globalvars.g_sDateFormat, iCount, 1) <> "/" Then
                    sReturn = sReturn & "#"
                Else
                    sReturn = sReturn & sDateSep
                End If
            Next
        Finally
            ' Assigned in Finally, so the function value holds whatever part of the mask was built
            ' before any exception.
            GetDateMask = sReturn
        End Try
    End Function

    ''' <summary>
    ''' Fills the shared sFieldNames array with display names for the booking fields. The names come
    ''' from the "Fields" section of the message language file, under keys FLD0, FLD1 and so on.
    ''' When a key has no entry, a built-in name is used for indexes 0 to 21, and any higher index
    ''' is left as Nothing.
    ''' </summary>
    Public Sub GetFieldNames()
        Dim iErrorCount As Short
        Dim sFieldName As String
        Dim NumberStr As String
        Dim sKey As String
        ' ReDim without Preserve clears the array. With NUM_FIELDS as the upper bound it holds
        ' NUM_FIELDS + 1 elements. The loop fills elements 0 to NUM_FIELDS - 1, so the last
        ' element stays Nothing.
        ReDim sFieldNames(globalVarsGL.NUM_FIELDS)
        Try
            For iErrorCount = 0 To globalVarsGL.NUM_FIELDS - 1
                NumberStr = Space(1024)
                ' Format$ with an empty format yields plain digits, so index 12 reads key "FLD12".
                sKey = "FLD" & Format$(iErrorCount, "")
                sFieldName = profile.ReadProfileString("Fields", sKey, globalvars.g_sMessLngFile)
                ' A missing or empty profile value falls through to the built-in default for the
                ' same index. A non-empty value always wins, even when it is only spaces.
                If F.Length((sFieldName.ToString)) > 0 Then
                    sFieldNames(iErrorCount) = sFieldName
                Else
                    ' The index is the field number. Indexes 0 to 15 and 20 to 21 fall back to Bkg
                    ' column names. Indexes 16 to 19 fall back to the audit column names with
                    ' spaces, which the MLG005 insert statements in this module also use.
                    Select Case iErrorCount
                        Case 0
                            sFieldNames(iErrorCount) = "Bkgvouchergr"
                        Case 1
                            sFieldNames(iErrorCount) = "Bkgvoucher"
                        Case 2
                            sFieldNames(iErrorCount) = "BkgEntryDate"
                        Case 3
                            sFieldNames(iErrorCount) = "BkgVouDate"
                        Case 4
                            sFieldNames(iErrorCount) = "BkgAcctNum"
                        Case 5
                            sFieldNames(iErrorCount) = "BkgAcctNumOpp"
                        Case 6
                            sFieldNames(iErrorCount) = "BkgText"
                        Case 7
                            sFieldNames(iErrorCount) = "BkgAmountDebit"
                        Case 8
                            sFieldNames(iErrorCount) = "BkgAmountCredit"
                        Case 9
                            sFieldNames(iErrorCount) = "BkgFCCode"
                        Case 10
                            sFieldNames(iErrorCount) = "BkgFCAmount"
                        Case 11
                            sFieldNames(iErrorCount) = "BkgExchRate"
                        Case 12
                            sFieldNames(iErrorCount) = "BkgVATCode"
                        Case 13
                            sFieldNames(iErrorCount) = "BkgVATPercent"
                        Case 14
                            sFieldNames(iErrorCount) = "BkgVATBase"
                        Case 15
                            sFieldNames(iErrorCount) = "BkgTranNr"
                        Case 16
                            sFieldNames(iErrorCount) = "Date Entered"
                        Case 17
                            sFieldNames(iErrorCount) = "Entered By"
                        Case 18
                            sFieldNames(iErrorCount) = "Date Updated"
                        Case 19
                            sFieldNames(iErrorCount) = "Updated By"
                        Case 20
                            sFieldNames(iErrorCount) = "BkgCC"
                        Case 21
                            sFieldNames(iErrorCount) = "BkgCO"
                    End Select
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the accounting-year setup from the first MLG000 row into globalVarsGL. The
    ''' current-year values come from the Acc* columns and the previous-year values from the Acc*P
    ''' columns. g_bAccountInfo is set to True, after message 299 has been shown, when no row exists
    ''' or when neither year has any periods. Callers can therefore read True as "year setup
    ''' missing".
    ''' </summary>
    Public Sub InitAcctInfo()
        Dim rsAcct As DataView = Nothing
        Dim aRow As DataRowView
        Dim retValue As Boolean

        Try
            ' The flag and the period counts are reset first, so a missing row or an early
            ' exception cannot leave values from an earlier call. The calendar dates and year
            ' labels are not reset here.
            g_bAccountInfo = False
            globalVarsGL.g_nActPeriods = 0
            globalVarsGL.g_nPrevPeriods = 0
            globalVarsGL.g_nActLocked = 0
            globalVarsGL.g_nPrevLocked = 0

            ' Only the first row of the returned view is read, so any further MLG000 rows are
            ' ignored.
            retValue = FindADORecord(0, 1, rsAcct, "MLG000", "", "", "", False)


            ' With no setup row, the routine leaves every period count at 0 and sets the flag
            ' before it returns.
            If rsAcct.Count = 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(299, New String() {}), MsgBoxStyle.Information, "")
                g_bAccountInfo = True
                Exit Sub
            End If

            aRow = rsAcct(0)
            ' The current-year dates, label and locked period are read only when AccPeriods is
            ' above 0. With 0 periods, those dates and the year label keep whatever values they
            ' held before, and g_nActLocked stays at the 0 set above.
            globalVarsGL.g_nActPeriods = F.GVal(Format$(aRow.Item("AccPeriods").ToString, "{0}"))
            If globalVarsGL.g_nActPeriods > 0 Then
                globalVarsGL.g_dActCalStart = Format$(aRow.Item("AccCalendarStart").ToString, "{0}")
                globalVarsGL.g_dActCalEnd = Format$(aRow.Item("AccCalendarEnd").ToString, "{0}")
                globalVarsGL.g_sActYear = Format$(aRow.Item("Accyear").ToString, "{0}")
                globalVarsGL.g_nActLocked = F.GVal(Format$(aRow.Item("AccClosedUntil").ToString, "{0}"))
            End If

            ' The previous-year label is always read. Its dates, locked period and the year before
            ' it are read only when AccPeriodsP is above 0.
            globalVarsGL.g_sPrevYear = Format$(aRow.Item("AccyearP").ToString, "{0}")
            globalVarsGL.g_nPrevPeriods = F.GVal(Format$(aRow.Item("AccPeriodsP").ToString, "{0}"))
            If globalVarsGL.g_nPrevPeriods > 0 Then
                globalVarsGL.g_dPrevCalStart = Format$(aRow.Item("AccCalendarStartP").ToString, "{0}")
                globalVarsGL.g_dPrevCalEnd = Format$(aRow.Item("AccCalendarEndP").ToString, "{0}")
                globalVarsGL.g_nPrevLocked = F.GVal(Format$(aRow.Item("AccClosedUntilP").ToString, "{0}"))
                globalVarsGL.g_sPrevPrevYear = Format$(aRow.Item("AccyearPP").ToString, "{0}")
            End If

            ' When AccWorkOnPrevious is set, g_nActYearCurrent becomes False. GetBalance and
            ' GetBalanceA then take their dates and year from the previous-year globals.
            If aRow.Item("AccWorkOnPrevious") Then
                globalVarsGL.g_nActYearCurrent = False
            Else
                globalVarsGL.g_nActYearCurrent = True
            End If
            ' The message is raised only when both years have no periods. One year with periods is
            ' enough for the setup to count as present.
            If globalVarsGL.g_nActPeriods <= 0 And globalVarsGL.g_nPrevPeriods <= 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(299, New String() {}), MsgBoxStyle.Information, "")
                g_bAccountInfo = True
            End If

            aRow = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches on g_nDatabaseType: SQL Server uses the view-based query, and every other type
    ''' uses the Access query. An exception in either helper is swallowed here, and 0 is returned.
    ''' </summary>
    Public Function GetBalanceA(ByVal sWhatAccount As String) As Double
        Try
            Select Case g_nDatabaseType
                Case eDatabaseType.SQLServer
                    GetBalanceA = GetBalanceA_SQL(sWhatAccount)
                Case Else
                    GetBalanceA = GetBalanceA_Access(sWhatAccount)
            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns debit minus credit for one account, summed from the QMLG005wT bookings whose entry
    ''' date falls in the working year. For an account whose Chatype is 2 or less, the start date is
    ''' moved back to 1900-01-01, so every earlier booking up to the year end is included. A blank
    ''' account, an unknown account or no bookings all return 0.
    ''' </summary>
    Private Function GetBalanceA_Access(ByVal sWhatAccount As String) As Double
        Dim sYear As String
        Dim dStart As Date
        Dim dEnd As Date
        Dim nActBalance As Double = 0
        Dim sSQL As String
        Dim sStart As String
        Dim sEnd As String
        Dim rsAct As DataView = New DataView
        Dim rsPeriods As DataView
        Dim nType As Short
        Dim aRow As DataRowView
        Dim QMLG As String = String.Empty
        Dim retValue As Boolean
        Dim aMlgRow As DataRowView

        Try
            ' Picks the current or previous year's bounds according to g_nActYearCurrent, which
            ' InitAcctInfo sets.
            If globalVarsGL.g_nActYearCurrent Then
                sYear = globalVarsGL.g_sActYear
                dStart = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                sYear = globalVarsGL.g_sPrevYear
                dStart = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            If sWhatAccount <> "" Then
                ' The MLG001 lookup supplies Chatype. When the account is not found, the function
                ' returns 0 without querying bookings.
                retValue = FindADORecord(0, 1, rsAct, "MLG001", "Chanum", ("::" & sWhatAccount), "", False)
                If rsAct.Count <> 0 Then
                    aRow = rsAct.Item(0)
                    nType = F.GVal(Format$(aRow.Item("Chatype").ToString, "{0}"))
                    ' Types 1 and 2 take the cumulative range from 1900-01-01 to the year end. Any
                    ' higher type is limited to the year's own calendar range.
                    If nType <= 2 Then
                        dStart = DateSerial(1900, 1, 1)
                        sYear = "<='" & sYear & "'"
                    Else
                        sYear = "='" & sYear & "'"
                    End If
                    ' The backslash makes each slash literal instead of the locale date separator.
                    ' Access # date literals are read month first, so this keeps the range correct
                    ' on any regional setting.
                    sStart = Format$(dStart, "MM\/dd\/yyyy")
                    sEnd = Format$(dEnd, "MM\/dd\/yyyy")
                    QMLG = "QMLG005wT"
                    ' The inner join with MLG001 drops bookings whose account is not in MLG001.
                    ' HAVING narrows the grouped result to the one account. The account text has
                    ' its single quotes doubled before it is placed in the literal.
                    sSQL = "SELECT DISTINCTROW MLG001.Chanum, Sum( " & QMLG & ".BkgamountDebit) AS SumOfBkgamountDebit, "
                    sSQL = sSQL & "Sum( " & QMLG & ".BkgamountCredit) AS SumOfBkgamountCredit "
                    sSQL = sSQL & "FROM  " & QMLG & " INNER JOIN MLG001 ON  " & QMLG & ".Bkgacctnum = MLG001.Chanum "
                    sSQL = sSQL & "WHERE (( " & QMLG & ".Bkgentrydate Between #" & sStart & "# And #" & sEnd & "#)) "
                    sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                    rsPeriods = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    sSQL = String.Empty
                    ' No matching bookings leaves the balance at 0 rather than leaving the
                    ' function value unset.
                    If rsPeriods.Count <> 0 Then
                        aMlgRow = rsPeriods.Item(0)
                        ' The balance is debit minus credit. For example, debit 1500 and credit
                        ' 400 give 1100. A credit-heavy account comes out negative.
                        nActBalance = g_DataFunctions.GetValue(aMlgRow.Item("SumofBkgamountDebit").ToString, False)
                        nActBalance = nActBalance - g_DataFunctions.GetValue(aMlgRow.Item("SumofBkgamountCredit").ToString, False)
                        aMlgRow = Nothing
                    End If
                    GetBalanceA_Access = nActBalance
                    aRow = Nothing
                End If
            End If

            Exit Function

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The SQL Server counterpart of GetBalanceA_Access. It queries the dbo.vw_GL_MLG005wT view and
    ''' passes the dates through CONVERT. Unlike the Access version, it looks up the account even
    ''' when sWhatAccount is empty. An empty value simply finds no row and returns 0.
    ''' </summary>
    Private Function GetBalanceA_SQL(ByVal sWhatAccount As String) As Double
        Dim sYear As String
        Dim dStart As Date
        Dim dEnd As Date
        Dim nActBalance As Double = 0
        Dim sSQL As String
        Dim sStart As String
        Dim sEnd As String
        Dim rsAct As DataView = Nothing
        Dim rsPeriods As DataView
        Dim nType As Integer
        Dim aRow As DataRowView
        Dim QMLG As String = String.Empty
        Dim retValue As Boolean
        Dim aMlgRow As DataRowView

        Try
            If globalVarsGL.g_nActYearCurrent Then
                sYear = globalVarsGL.g_sActYear
                dStart = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                sYear = globalVarsGL.g_sPrevYear
                dStart = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            retValue = FindADORecord(0, 1, rsAct, "MLG001", "Chanum", ("::" & sWhatAccount), "", False)
            If rsAct.Count <> 0 Then
                aRow = rsAct.Item(0)
                nType = F.GVal(Format$(aRow.Item("Chatype").ToString, "{0}"))
                ' Uses the same type split as the Access version: types up to 2 are cumulative
                ' from 1900-01-01, and other types are limited to the year.
                If nType <= 2 Then
                    dStart = DateSerial(1900, 1, 1)
                    sYear = "<='" & sYear & "'"
                Else
                    sYear = "='" & sYear & "'"
                End If
                sStart = Format$(dStart, "MM\/dd\/yyyy")
                sEnd = Format$(dEnd, "MM\/dd\/yyyy")
                QMLG = "dbo.vw_GL_MLG005wT"
                ' CONVERT style 101 parses the mm/dd/yyyy text the same way whatever the server's
                ' language setting. BETWEEN includes both end dates.
                sSQL = "SELECT DISTINCT Chanum, Sum(BkgamountDebit) AS SumOfBkgamountDebit, Sum(BkgamountCredit) As SumOfBkgamountCredit FROM " & QMLG & " INNER JOIN dbo.MLG001 ON Bkgacctnum = Chanum WHERE ((Bkgentrydate Between CONVERT(DATETIME,'" & sStart & "',101) And CONVERT(DATETIME,'" & sEnd & "',101))) GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                rsPeriods = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                sSQL = String.Empty
                ' Debit minus credit, as in the Access version. An empty result leaves 0.
                If rsPeriods.Count <> 0 Then
                    aMlgRow = rsPeriods.Item(0)
                    nActBalance = g_DataFunctions.GetValue(aMlgRow.Item("SumofBkgamountDebit").ToString, False)
                    nActBalance = nActBalance - g_DataFunctions.GetValue(aMlgRow.Item("SumofBkgamountCredit").ToString, False)
                    aMlgRow = Nothing
                End If
                GetBalanceA_SQL = nActBalance
                aRow = Nothing
            End If

            Exit Function

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns lWhat when no booking in the booking view uses that transaction number yet, treating
    ''' 0 as 1. When the number is already taken, it returns the current highest BkgTranNr instead.
    ''' For example, an unused 7 returns 7, while a used 7 with a maximum of 42 returns 42. After an
    ''' error the result is 0.
    ''' </summary>
    Public Function GetMLG005TTrans(ByVal lWhat As Integer) As Integer
        Dim retValue As Boolean
        Dim rsTrans As DataView
        Dim rsMax As DataView
        Dim sSQL As String
        Dim nResult As Integer

        Try
            nResult = lWhat

            ' Zero is replaced with 1 before the lookup, so the function never checks transaction
            ' number 0.
            If nResult = 0 Then
                nResult = 1
            End If

            ' The SQL Server query compares BkgTranNr with a bare number. The Access query
            ' compares it with a quoted value.
            Select Case g_nDatabaseType
                Case eDatabaseType.SQLServer
                    sSQL = "SELECT Count(BkgTranNr) AS Total FROM dbo.vw_GL_MLG005wT Where BkgTranNr = " & CStr(nResult)
                Case Else
                    sSQL = "SELECT Count(BkgTranNr) AS Total FROM QMLG005wT Where BkgTranNr = '" & CStr(nResult) & "'"
            End Select

            rsTrans = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' A Count query always returns exactly one row, so reading row 0 is safe whether or
            ' not any booking matched.
            retValue = F.GVal(Format$(rsTrans(0).Item("Total").ToString, "{0}")) > 0
            If retValue Then
                Select Case g_nDatabaseType
                    Case eDatabaseType.SQLServer
                        sSQL = "SELECT Max(BkgTranNr) AS Total FROM dbo.vw_GL_MLG005wT"
                    Case Else
                        sSQL = "SELECT Max(BkgTranNr) AS Total FROM QMLG005wT"
                End Select
                ' The maximum is read over every booking, not only those near lWhat.
                rsMax = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                nResult = F.GVal(Format$(rsMax(0).Item("Total").ToString, "{0}"))
            End If
            GetMLG005TTrans = nResult

            Exit Function

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the next transaction number from the CNTR09 counter and saves an advanced value. The
    ''' two branches differ. On SQL Server, a stored 5 returns 5 and saves 6. In the other branch, a
    ''' stored 5 returns 6 and saves 6. In both branches a missing or zero counter is treated as 1.
    ''' After an error the function reports it and returns 0.
    ''' </summary>
    Public Function GetTransactionNr() As Integer
        Dim retValue As Boolean
        Dim l_Err As ErrorStruct
        Dim lState As Short
        Dim rsCounter As DataView = New DataView
        Dim lNumber As Integer
        Dim lNewNumber As Integer


        Try
            If g_nDatabaseType = eDatabaseType.SQLServer Then
                ' This lookup reads "Transaction Nr" from GL_NextTransactionNr, but the CNTR09
                ' read below overwrites lNumber, so the returned number comes from the counter.
                retValue = FindADORecord(1, 1, rsCounter, "GL_NextTransactionNr", "", "Transaction Nr", "", False)

                If rsCounter.Count <> 0 Then
                    lNumber = rsCounter(0).Item("Transaction Nr").ToString
                End If

                lNumber = F.GVal(g_DataFunctionsDB.GetCTF("CNTR09", ""))

                If lNumber = 0 Then
                    lNumber = 1
                End If

                ' The returned number is the value read, and the saved value is one higher.
                lNewNumber = lNumber + 1
                g_DataFunctionsDB.SaveCTF("CNTR09", lNewNumber)
                GetTransactionNr = lNumber
            Else
                lNumber = F.GVal(g_DataFunctionsDB.GetCTF("CNTR09", ""))

                If lNumber = 0 Then
                    lNumber = 1
                End If

                ' This branch increments before saving and returns the incremented value, so the
                ' number it hands out equals the value now stored.
                lNumber = lNumber + 1
                g_DataFunctionsDB.SaveCTF("CNTR09", lNumber)
                GetTransactionNr = lNumber
            End If

        Catch ex As Exception
            ' The error code and text go into a local ErrorStruct that ShowErrors displays. nTimes
            ' starts at that structure's default on every call, because l_Err is not kept between
            ' calls.
            l_Err.nErrorCode = Err.Number
            l_Err.sErrorMess = Err.Description
            lState = ShowErrors(l_Err)
            If (l_Err.nTimes < globalVarsGL.RETRY_TIMES) Then
                l_Err.nTimes = l_Err.nTimes + 1
            Else
                Beep()
                MsgBox(g_Messages.ShowMessage(337, New String() {}) & _
                             g_Messages.ShowMessage(338, New String() {}), MsgBoxStyle.Exclamation, "")
            End If
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Looks up account sWhatText in MLG001 and takes its VAT category from Chavatcat, then reads
    ''' that category's MLG004 row. It fills the VAT labels and rate combo box on the form chosen by
    ''' nWhatForm. The rate in force on dtWhat, or on today when no usable date is given, goes to
    ''' lblVAT1 and is selected in the combo. It returns True only when the account, a non-empty
    ''' category and its VAT row are all found.
    ''' </summary>
    Public Function CheckAccountVAT(ByVal sWhatText As String, ByVal nWhatForm As Integer, ByVal dtWhat As Date) As Boolean
        Dim dtCurrent As Date
        Dim dtCheck As Date
        Dim nMainVat As Double
        Dim nVat2 As Double
        Dim rsVats As DataView = Nothing
        Dim rsAcct As DataView = Nothing
        Dim retValue As Boolean
        Dim aRowVat As DataRowView
        Dim frmWhatForm As System.Windows.Forms.Form = Nothing
        Dim i As Integer
        Dim VatCat As String

        Try
            If F.Length(sWhatText) > 0 Then
                ' Forms 0, 6 and 7 all map to frmRecording, but each uses a different combo box.
                ' Form 5 shares form 1's control layout. Any other value leaves frmWhatForm
                ' Nothing, so the next statement throws, the exception is swallowed, and the
                ' function returns False.
                If nWhatForm = 0 Then
                    frmWhatForm = frmRecording
                ElseIf nWhatForm = 1 Then
                    frmWhatForm = frmSingleBooking
                ElseIf nWhatForm = 2 Then
                    frmWhatForm = frmBookStanding
                ElseIf nWhatForm = 3 Then
                    frmWhatForm = frmRecurringDetails
                ElseIf nWhatForm = 4 Then
                    frmWhatForm = frmBookingTemplates
                ElseIf nWhatForm = 5 Then
                    frmWhatForm = frmSingleBookingTemp
                ElseIf nWhatForm = 6 Then
                    frmWhatForm = frmRecording
                ElseIf nWhatForm = 7 Then
                    frmWhatForm = frmRecording
                End If


                ' The three labels are looked up by name directly in the form's top-level
                ' Controls. They must be named lblVAT0 to lblVAT2 and sit directly on each form.
                ' The labels are cleared before the lookups, so a failed lookup leaves them empty.
                For i = 0 To 2
                    frmWhatForm.Controls("lblVAT" & CStr(i)).Text = ""
                    frmWhatForm.Controls("lblVAT" & CStr(i)).Tag = ""
                Next

                If nWhatForm = 0 Then
                    ' Each form keeps its rate combo at a different nesting path. Renaming or
                    ' moving any container on that path makes the lookup fail, and the error is
                    ' swallowed.
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 1 Or nWhatForm = 5 Then
                    CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 2 Then
                    CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 3 Then
                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 4 Then
                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 6 Then
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 7 Then
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                End If

                retValue = FindADORecord(0, 1, rsAcct, "MLG001", "Chanum", ("::" & sWhatText), "", False)
                If rsAcct.Count <> 0 Then

                    ' A blank VAT category ends the function with False. At that point the labels
                    ' and combo box are already cleared.
                    VatCat = Format$(rsAcct(0).Item("Chavatcat").ToString, "{0}")
                    If VatCat <> "" Then
                        retValue = FindADORecord(0, 1, rsVats, "MLG004", "Vatcat", ("::" & VatCat), "", False)
                        If rsVats.Count <> 0 Then
                            dtCurrent = Now()
                            ' Today's date is formatted with g_sDateFormat and parsed back, which
                            ' drops the time part before it is compared with Vatdate2.
                            dtCurrent = CDate(Format$(Date.Parse(dtCurrent.ToShortDateString), globalvars.g_sDateFormat))
                            aRowVat = rsVats(0)

                            ' A Date can never be Nothing and is always a date, so only the
                            ' ToOADate test decides. Passing Nothing gives Date.MinValue, whose
                            ' ToOADate is 0, so today is kept. Any date after the OLE base date of
                            ' 1899-12-30 replaces today.
                            If Not IsNothing(dtWhat) Then
                                If IsDate(dtWhat) Then
                                    If dtWhat.ToOADate > 0 Then dtCurrent = dtWhat
                                End If
                            End If
                            ' The rates are used as fractions. The combo box shows each one times
                            ' 100 with format "0.0#". For example, 0.077 shows as "7.7", 0.08 as
                            ' "8.0" and 0.0775 as "7.75".
                            nMainVat = g_DataFunctions.GetValue(aRowVat.Item("Vatpercent").ToString, False)
                            nVat2 = g_DataFunctions.GetValue(aRowVat.Item("Vatpercent2").ToString, False)

                            ' lblVAT0's Text receives the True or False result of comparing
                            ' CheckForQuote's result with 1, not the Vattype text itself. Its Tag
                            ' holds Vatnumvat, the same field that GetVATAcct returns.
                            frmWhatForm.Controls("lblVAT0").Text = F.CheckForQuote(Format$(aRowVat.Item("Vattype").ToString, "{0}")) = 1
                            frmWhatForm.Controls("lblVAT0").Tag = Format$(aRowVat.Item("Vatnumvat").ToString, "{0}")

                            If nWhatForm = 0 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 1 Or nWhatForm = 5 Then
                                CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 2 Then
                                CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 3 Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 4 Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 6 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            ElseIf nWhatForm = 7 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                            End If

                            ' The second rate is offered only when it is non-zero and Vatdate2
                            ' holds a value. The combo box then lists the first rate at index 0
                            ' and the second at index 1.
                            If nVat2 <> 0 Then
                                If aRowVat.Item("Vatdate2") Is Nothing = False AndAlso Not IsDBNull(aRowVat.Item("Vatdate2")) Then

                                    If nWhatForm = 0 Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 1 Or nWhatForm = 5 Then
                                        CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 2 Then
                                        CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 3 Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 4 Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 6 Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    ElseIf nWhatForm = 7 Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                                    End If
                                    ' The second rate becomes the one in force when Vatdate2 is on
                                    ' or before the chosen date. For example, with rates 0.077 and
                                    ' 0.081 and Vatdate2 already reached, lblVAT1 gets 0.081, and
                                    ' the selection below picks index 1.
                                    dtCheck = CDate(aRowVat.Item("Vatdate2"))
                                    If dtCheck.ToOADate > 0 Then
                                        If dtCheck <= dtCurrent Then
                                            nMainVat = nVat2
                                        End If
                                    End If
                                End If
                            End If
                            ' lblVAT1's Text carries the rate fraction that CalculateVATEntries
                            ' multiplies by, and its Tag carries the Vatinclu flag. lblVAT2's Text
                            ' and Tag carry the Vatdeductp value and the Vatdeduct flag, which
                            ' CalculateVATEntries also reads.
                            frmWhatForm.Controls("lblVAT1").Text = nMainVat
                            frmWhatForm.Controls("lblVAT1").Tag = aRowVat.Item("Vatinclu")
                            frmWhatForm.Controls("lblVAT2").Text = g_DataFunctions.GetValue(aRowVat.Item("Vatdeductp").ToString, False)
                            frmWhatForm.Controls("lblVAT2").Tag = aRowVat.Item("Vatdeduct")
                            ' With two entries, the one whose text equals the rate in force is
                            ' selected. If neither matches, the selection stays at -1 from the
                            ' Clear above. If both rates format to the same text, index 0 wins.
                            ' With a single entry, index 0 is selected.
                            If nWhatForm = 0 Then
                                If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 1 Or nWhatForm = 5 Then
                                If CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 2 Then
                                If CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 3 Then
                                If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 4 Then
                                If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 6 Then
                                If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            ElseIf nWhatForm = 7 Then
                                If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                                    If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                    ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                                    End If
                                Else
                                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                                End If
                            End If


                            ' This is the only place the function becomes True. Every early exit
                            ' and every swallowed exception returns False.
                            CheckAccountVAT = True
                            aRowVat = Nothing
                        Else
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    Exit Function
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The same labels and combo box filling as CheckAccountVAT, but sWhatText is already a VAT
    ''' category and is looked up directly in MLG004, with no account step. It returns True only
    ''' when that MLG004 row exists.
    ''' </summary>
    Public Function CheckAccountVAT2(ByVal sWhatText As String, ByVal nWhatForm As Integer, ByVal dtWhat As Date) As Boolean
        Dim dtCurrent As Date
        Dim dtCheck As Date
        Dim nMainVat As Double
        Dim nVat2 As Double
        Dim rsVats As DataView = Nothing
        Dim retValue As Boolean
        Dim aRow As DataRowView
        Dim frmWhatForm As System.Windows.Forms.Form = Nothing
        Dim i As Integer

        Try
            If F.Length(sWhatText) > 0 Then
                If nWhatForm = 0 Then
                    frmWhatForm = frmRecording
                ElseIf nWhatForm = 1 Then
                    frmWhatForm = frmSingleBooking
                ElseIf nWhatForm = 2 Then
                    frmWhatForm = frmBookStanding
                ElseIf nWhatForm = 3 Then
                    frmWhatForm = frmRecurringDetails
                ElseIf nWhatForm = 4 Then
                    frmWhatForm = frmBookingTemplates
                ElseIf nWhatForm = 5 Then
                    ' Form 5 is renumbered to 1 after frmSingleBookingTemp is chosen. Every later
                    ' branch then uses form 1's "grp0" path on that form, so there is no separate
                    ' form 5 case below.
                    nWhatForm = 1
                    frmWhatForm = frmSingleBookingTemp
                ElseIf nWhatForm = 6 Then
                    frmWhatForm = frmRecording
                ElseIf nWhatForm = 7 Then
                    frmWhatForm = frmRecording
                End If
                For i = 0 To 2
                    frmWhatForm.Controls("lblVAT" & CStr(i)).Text = ""
                    frmWhatForm.Controls("lblVAT" & CStr(i)).Tag = ""
                Next

                If nWhatForm = 0 Then
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 1 Then
                    CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 2 Then
                    CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 3 Then
                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 4 Then
                    CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 6 Then
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                ElseIf nWhatForm = 7 Then
                    CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Clear()
                End If

                retValue = FindADORecord(0, 1, rsVats, "MLG004", "Vatcat", ("::" & sWhatText), "", False)
                If rsVats.Count <> 0 Then
                    dtCurrent = Now()
                    ' As in CheckAccountVAT, today's date without its time is the default. A
                    ' dtWhat with a positive OLE date replaces it.
                    dtCurrent = CDate(Format$(Date.Parse(dtCurrent.ToShortDateString), globalvars.g_sDateFormat))
                    aRow = rsVats(0)

                    If Not IsNothing(dtWhat) Then
                        If IsDate(dtWhat) Then
                            If dtWhat.ToOADate > 0 Then dtCurrent = dtWhat
                        End If
                    End If
                    nMainVat = g_DataFunctions.GetValue(aRow.Item("Vatpercent").ToString, False)
                    nVat2 = g_DataFunctions.GetValue(aRow.Item("Vatpercent2").ToString, False)

                    frmWhatForm.Controls("lblVAT0").Text = F.CheckForQuote(Format$(aRow.Item("Vattype").ToString, "{0}")) = 1
                    frmWhatForm.Controls("lblVAT0").Tag = Format$(aRow.Item("Vatnumvat").ToString, "{0}")

                    If nWhatForm = 0 Then
                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 1 Then
                        CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 2 Then
                        CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 3 Then
                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 4 Then
                        CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 6 Then
                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    ElseIf nWhatForm = 7 Then
                        CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nMainVat * 100, "0.0#"))
                    End If

                    If nVat2 <> 0 Then
                        ' The second rate is listed, and may become the rate in force, only when
                        ' Vatdate2 is neither Nothing nor DBNull.
                        If aRow.Item("Vatdate2") Is Nothing = False AndAlso Not IsDBNull(aRow.Item("Vatdate2")) Then
                            If nWhatForm = 0 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 1 Then
                                CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 2 Then
                                CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 3 Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 4 Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 6 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            ElseIf nWhatForm = 7 Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Add(Format$(nVat2 * 100, "0.0#"))
                            End If
                            dtCheck = CDate(aRow.Item("Vatdate2"))
                            If dtCheck.ToOADate > 0 Then
                                If dtCheck <= dtCurrent Then
                                    nMainVat = nVat2
                                End If
                            End If
                        End If
                    End If
                    ' The resulting rate fraction and the inclusive and deductible flags are
                    ' written to the labels that CalculateVATEntries reads.
                    frmWhatForm.Controls("lblVAT1").Text = nMainVat
                    frmWhatForm.Controls("lblVAT1").Tag = aRow.Item("Vatinclu")
                    frmWhatForm.Controls("lblVAT2").Text = g_DataFunctions.GetValue(aRow.Item("Vatdeductp").ToString, False)
                    frmWhatForm.Controls("lblVAT2").Tag = aRow.Item("Vatdeduct")
                    ' The selection rule is the same as in CheckAccountVAT: match the formatted
                    ' rate among two entries, or take index 0 when there is only one entry.
                    If nWhatForm = 0 Then
                        If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp2").Controls("grp3").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 1 Then
                        If CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("grp0").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 2 Then
                        If CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 3 Then
                        If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 4 Then
                        If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("pnl").Controls("cboVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 6 Then
                        If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp4").Controls("pnl3").Controls("cboRVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    ElseIf nWhatForm = 7 Then
                        If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items.Count > 1 Then
                            If CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items(0) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                            ElseIf CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).Items(1) = Format$(nMainVat * 100, "0.0#") Then
                                CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 1
                            End If
                        Else
                            CType(frmWhatForm.Controls("pnl").Controls("tabc1").Controls("tbp3").Controls("grp0").Controls("cboSBVAT"), System.Windows.Forms.ComboBox).SelectedIndex = 0
                        End If
                    End If

                    CheckAccountVAT2 = True
                    aRow = Nothing
                Else
                    Exit Function
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Works out the VAT for the amount shown in lblAmounts, using the rate and flags that the
    ''' CheckAccountVAT routines left in lblVAT1 and lblVAT2. The gross amount is written back to
    ''' lblAmounts.Text, the VAT amount to lblAmounts.Tag, and the rate to lblVAT3.Tag. Those labels
    ''' must therefore be filled before this routine runs. The form is chosen by the same 0 to 7
    ''' index the VAT lookup uses.
    ''' </summary>
    Public Sub CalculateVATEntries(ByVal nWhatForm As Integer)
        Dim bVatUR As Boolean
        Dim nVAT As Double
        Dim nVATAmount As Double
        Dim nDeductible As Double
        Dim nNetto As Double
        Dim frmWhatForm As System.Windows.Forms.Form = Nothing
        Dim strVatAcct As String = String.Empty


        Try
            ' Each form contributes a different text box as the VAT code. Forms 6 and 7 use other
            ' text boxes on frmRecording. An index outside 0 to 7 leaves the form Nothing, and the
            ' routine stops inside the swallowed exception.
            If nWhatForm = 0 Then
                frmWhatForm = frmRecording
                strVatAcct = frmRecording.txt5.Text
            ElseIf nWhatForm = 1 Then
                frmWhatForm = frmSingleBooking
                strVatAcct = frmSingleBooking.txt7.Text
            ElseIf nWhatForm = 2 Then
                frmWhatForm = frmBookStanding
                strVatAcct = frmBookStanding.txt5.Text
            ElseIf nWhatForm = 3 Then
                frmWhatForm = frmRecurringDetails
                strVatAcct = frmRecurringDetails.txt4.Text
            ElseIf nWhatForm = 4 Then
                frmWhatForm = frmBookingTemplates
                strVatAcct = frmBookingTemplates.txt4.Text
            ElseIf nWhatForm = 5 Then
                frmWhatForm = frmSingleBookingTemp
                strVatAcct = frmSingleBookingTemp.txt7.Text
            ElseIf nWhatForm = 6 Then
                frmWhatForm = frmRecording
                strVatAcct = frmRecording.txtR4.Text
            ElseIf nWhatForm = 7 Then
                frmWhatForm = frmRecording
                strVatAcct = frmRecording.txtSB7.Text
            End If

            ' nDeductible holds the rate fraction from lblVAT1, not a deductible share. The first
            ' VAT figure is amount times rate. For example, an amount of 100 at 0.081 gives 8.1.
            nNetto = g_DataFunctions.GetValue(frmWhatForm.Controls("lblAmounts").Text.ToString, False)
            nDeductible = g_DataFunctions.GetValue(frmWhatForm.Controls("lblVAT1").Text.ToString, False)
            nVAT = g_DataFunctions.GetRoundValA(nNetto * nDeductible)
            ' The VAT code text is passed to GetVATIfUr, which looks it up as an MLG004 VAT
            ' category. An empty text box leaves bVatUR False.
            If strVatAcct <> "" Then
                bVatUR = GetVATIfUr(strVatAcct)
            End If
            ' The inclusive flag counts as set when the tag equals the text of True or holds a
            ' non-zero number. Val of non-numeric text is 0. For an inclusive amount, the VAT is
            ' taken out of the gross unless bVatUR is set. For example, 108.1 at 0.081 gives
            ' 8.7561, and dividing by 1.081 gives 8.1, before rounding.
            If frmWhatForm.Controls("lblVAT1").Tag = Format$(True, "") Or Val(frmWhatForm.Controls("lblVAT1").Tag) <> 0 Then
                If bVatUR Then
                    nVAT = nVAT
                Else
                    nVAT = nVAT / (1 + nDeductible)
                End If
            End If
            ' g_bRoundVAT chooses between the two rounding helpers. Which one applies changes the
            ' VAT figure stored in the tag.
            If globalVarsGL.g_bRoundVAT Then
                nVAT = g_GLDataFunctions.GetRoundVal(nVAT)
            Else
                nVAT = g_GLDataFunctions.GetRoundValA(nVAT)
            End If

            ' For an amount entered without VAT, the VAT is added, so lblAmounts ends up holding
            ' the gross. For example, 100 plus 8.1 gives 108.1.
            If frmWhatForm.Controls("lblVAT1").Tag = Format$(False, "") Or Val(frmWhatForm.Controls("lblVAT1").Tag) = 0 Then
                nNetto = nNetto + nVAT
            End If

            ' When the deductible flag is set, the VAT amount is multiplied by the value in
            ' lblVAT2's Text and rounded again. Only the VAT in the tag changes, not the gross.
            If frmWhatForm.Controls("lblVAT2").Tag = Format$(True, "") Or Val(frmWhatForm.Controls("lblVAT2").Tag) <> 0 Then
                nVATAmount = g_DataFunctions.GetValue(frmWhatForm.Controls("lblVAT2").Text.ToString, False)
                If globalVarsGL.g_bRoundVAT Then
                    nVAT = g_DataFunctions.GetRoundVal(nVAT * nVATAmount)
                Else
                    nVAT = g_DataFunctions.GetRoundValA(nVAT * nVATAmount)
                End If
            End If

            frmWhatForm.Controls("lblAmounts").Text = nNetto
            frmWhatForm.Controls("lblAmounts").Tag = nVAT
            ' The rate is kept in lblVAT3's Tag only for a non-zero amount. A zero amount leaves
            ' that tag empty.
            If Not nNetto = 0 Then
                frmWhatForm.Controls("lblVAT3").Tag = nDeductible
            Else
                frmWhatForm.Controls("lblVAT3").Tag = ""
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches to the SQL Server or Access balance query according to g_nDatabaseType. An
    ''' exception is swallowed, and 0 is returned.
    ''' </summary>
    Public Function GetBalance(ByVal sWhatAccount As String) As Double
        Try
            Select Case g_nDatabaseType
                Case eDatabaseType.SQLServer
                    GetBalance = GetBalance_SQL(sWhatAccount)
                Case Else
                    GetBalance = GetBalance_Access(sWhatAccount)
            End Select
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the balance of a "Chart of Accounts" entry whose Kind is 4. Any other kind, or an
    ''' account that is not found, returns 0. Categories 1 and 2 add the stored MLG010 period totals
    ''' to the MLG005T bookings in the year's date range. Categories 3 and 4 total the bookings
    ''' whose BkgCC or BkgCO, respectively, is this code and whose booked account has Category 2.
    ''' </summary>
    Public Function GetBalance_SQL(ByVal sWhatAccount As String) As Double
        Dim sYear As String
        Dim dStart As Date
        Dim dEnd As Date
        Dim nActBalance As Double = 0
        Dim sSQL As String
        Dim sStart As String
        Dim sEnd As String
        Dim rsAct As DataView = Nothing
        Dim rsTrans As DataView = Nothing
        Dim rsTrans005T As DataView = Nothing
        Dim nPeriod As Integer
        Dim nKind As Integer
        Dim nCategory As Integer
        Dim retValue As Boolean

        Try
            nActBalance = 0

            If globalVarsGL.g_nActYearCurrent Then
                sYear = globalVarsGL.g_sActYear
                dStart = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                sYear = globalVarsGL.g_sPrevYear
                dStart = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            ' nKind and nCategory keep their default of 0 when the lookup finds no row, so the
            ' Kind 4 test below fails and the result is 0.
            retValue = FindADORecord(0, 1, rsAct, "Chart of Accounts", "Code", ("::" & sWhatAccount), "", False)
            If rsAct.Count > 0 Then
                nKind = F.GVal(Format$(rsAct(0).Item("Kind").ToString, "{0}"))
                nCategory = F.GVal(Format$(rsAct(0).Item("Category").ToString, "{0}"))
            End If

            ' Category 1 is cumulative: the MLG010 year filter becomes "<= year", and the booking
            ' range starts at 1900-01-01. The year is pasted straight after ChanumYearperiod, so
            ' the clause reads ChanumYearperiod<='year'. Any other category uses "= year" and the
            ' year's own dates.
            If nKind = 4 Then
                If nCategory = 1 Then
                    dStart = DateSerial(1900, 1, 1)
                    sYear = "<='" & sYear & "'"
                Else
                    sYear = "='" & sYear & "'"
                End If

                sStart = Format$(dStart, "MM\/dd\/yyyy")
                sEnd = Format$(dEnd, "MM\/dd\/yyyy")

                Select Case nCategory
                    Case 1, 2
                        ' The first part of the balance is debit minus credit of the MLG010 totals
                        ' for the matching year or years. For example, debit 5000 and credit 3000
                        ' give 2000.
                        sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG010.CharbalDebit) AS SumOfCharbalDebit, "
                        sSQL = sSQL & "Sum(MLG010.CharbalCredit) AS SumOfCharbalCredit FROM MLG001 INNER JOIN "
                        sSQL = sSQL & "MLG010 ON MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumYearperiod" & sYear & ")) "
                        sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                    Case Else
                        sSQL = ""
                End Select

                If sSQL <> "" Then
                    rsTrans = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rsTrans.Count > 0 Then
                        nActBalance = g_DataFunctions.GetValue(rsTrans(0).Item("SumOfCharbalDebit").ToString, False)
                        nActBalance = nActBalance - g_DataFunctions.GetValue(rsTrans(0).Item("SumOfCharbalCredit").ToString, False)
                    End If
                End If

                ' The second part adds the bookings. Continuing the example, bookings with debit
                ' 700 and credit 200 raise the balance from 2000 to 2500. The category 3 and 4
                ' queries carry no date or year filter, so they total every matching booking.
                Select Case nCategory
                    Case 1, 2
                        sSQL = "SELECT DISTINCT MLG001.Chanum, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "
                        sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit "
                        sSQL = sSQL & "FROM MLG005T INNER JOIN MLG001 ON MLG005T.Bkgacctnum = MLG001.Chanum "
                        sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate BETWEEN CONVERT(DATETIME,'" & sStart & "',101) And CONVERT(DATETIME,'" & sEnd & "',101))) "
                        sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                    Case 3
                        sSQL = "SELECT [Chart of Accounts].Code, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit FROM (MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.BkgCC = [Chart of Accounts].Code) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON MLG005T.Bkgacctnum = [Chart of Accounts_1].Code Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts_1].Category) = 2)) GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code)='" & Replace(sWhatAccount, "'", "''") & "'));"
                    Case 4
                        sSQL = "SELECT [Chart of Accounts].Code, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit FROM (MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.BkgCO = [Chart of Accounts].Code) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON MLG005T.Bkgacctnum = [Chart of Accounts_1].Code Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts_1].Category) = 2)) GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code)='" & Replace(sWhatAccount, "'", "''") & "'));"
                End Select

                rsTrans005T = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If rsTrans005T.Count > 0 Then
                    nActBalance = nActBalance + g_DataFunctions.GetValue(rsTrans005T(0).Item("SumofBkgamountDebit").ToString, False)
                    nActBalance = nActBalance - g_DataFunctions.GetValue(rsTrans005T(0).Item("SumofBkgamountCredit").ToString, False)
                End If


                GetBalance_SQL = nActBalance
            End If
        Catch ex As Exception
        End Try

        ' Returns the assigned balance, or 0 when the Kind 4 branch was not reached or an
        ' exception was swallowed.
        Return GetBalance_SQL
    End Function
    ''' <summary>
    ''' The Access counterpart of GetBalance_SQL. It uses DISTINCTROW and # date literals. It skips
    ''' everything and returns 0 for an empty account code, and it passes the code to the lookup
    ''' without the "::" prefix that the SQL version adds.
    ''' </summary>
    Public Function GetBalance_Access(ByVal sWhatAccount As String) As Double
        Dim sYear As String
        Dim dStart As Date
        Dim dEnd As Date
        Dim nActBalance As Double = 0
        Dim sSQL As String
        Dim sStart As String
        Dim sEnd As String
        Dim rsAct As DataView = Nothing
        Dim rsTrans As DataView = Nothing
        Dim rsTrans005T As DataView = Nothing
        Dim nPeriod As Short
        Dim nKind As Short
        Dim nCategory As Short
        Dim retValue As Boolean
        Const VAR_BAR = 1
        Const VAR_RR = 2
        Const VAR_CC = 3
        Const VAR_CO = 4
        Const VAR_STA = 5
        Const CF_RR = 6
        Const CF_COB = 7

        Try
            nActBalance = 0

            If globalVarsGL.g_nActYearCurrent Then
                sYear = globalVarsGL.g_sActYear
                dStart = globalVarsGL.g_dActCalStart
                dEnd = globalVarsGL.g_dActCalEnd
            Else
                sYear = globalVarsGL.g_sPrevYear
                dStart = globalVarsGL.g_dPrevCalStart
                dEnd = globalVarsGL.g_dPrevCalEnd
            End If

            If F.Length(sWhatAccount) > 0 Then
                retValue = FindADORecord(0, 1, rsAct, "Chart of Accounts", "Code", sWhatAccount, "", False)
                If rsAct.Count > 0 Then
                    nKind = F.GVal(Format$(rsAct(0).Item("Kind").ToString, "{0}"))
                    nCategory = F.GVal(Format$(rsAct(0).Item("Category").ToString, "{0}"))
                End If

                ' Uses the same Kind 4 and Category 1 rules as the SQL version: category 1 is
                ' cumulative from 1900-01-01 and over every year up to the current one.
                If nKind = 4 Then
                    If nCategory = 1 Then
                        dStart = DateSerial(1900, 1, 1)
                        sYear = "<='" & sYear & "'"
                    Else
                        sYear = "='" & sYear & "'"
                    End If

                    sStart = Format$(dStart, "MM\/dd\/yyyy")
                    sEnd = Format$(dEnd, "MM\/dd\/yyyy")

                    Select Case nCategory
                        Case 1, 2
                            sSQL = "SELECT DISTINCTROW MLG001.Chanum, Sum(MLG010.CharbalDebit) AS SumOfCharbalDebit, "
                            sSQL = sSQL & "Sum(MLG010.CharbalCredit) AS SumOfCharbalCredit FROM MLG001 INNER JOIN "
                            sSQL = sSQL & "MLG010 ON MLG001.Chanum = MLG010.Chanum WHERE ((MLG010.ChanumYearperiod" & sYear & ")) "
                            sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                        Case Else
                            sSQL = ""
                    End Select

                    If sSQL <> "" Then
                        rsTrans = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsTrans.Count > 0 Then
                            nActBalance = g_DataFunctions.GetValue(rsTrans(0).Item("SumOfCharbalDebit").ToString, False)
                            nActBalance = nActBalance - g_DataFunctions.GetValue(rsTrans(0).Item("SumOfCharbalCredit").ToString, False)
                        End If
                    End If

                    Select Case nCategory
                        Case 1, 2
                            sSQL = "SELECT DISTINCTROW MLG001.Chanum, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, "
                            sSQL = sSQL & "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit "
                            sSQL = sSQL & "FROM MLG005T INNER JOIN MLG001 ON MLG005T.Bkgacctnum = MLG001.Chanum "
                            sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate Between #" & sStart & "# And #" & sEnd & "#)) "
                            sSQL = sSQL & "GROUP BY MLG001.Chanum HAVING ((MLG001.Chanum='" & Replace(sWhatAccount, "'", "''") & "'));"
                        ' VAR_CC and VAR_CO equal 3 and 4, so these cases match the category 3 and
                        ' 4 cases of the SQL version.
                        Case VAR_CC
                            sSQL = "SELECT [Chart of Accounts].Code, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit FROM (MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.BkgCC = [Chart of Accounts].Code) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON MLG005T.Bkgacctnum = [Chart of Accounts_1].Code Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts_1].Category) = 2)) GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code)='" & Replace(sWhatAccount, "'", "''") & "'));"
                        Case VAR_CO
                            sSQL = "SELECT [Chart of Accounts].Code, Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit FROM (MLG005T INNER JOIN [Chart of Accounts] ON MLG005T.BkgCO = [Chart of Accounts].Code) INNER JOIN [Chart of Accounts] AS [Chart of Accounts_1] ON MLG005T.Bkgacctnum = [Chart of Accounts_1].Code Where ((([Chart of Accounts].Kind) = 4) And (([Chart of Accounts_1].Category) = 2)) GROUP BY [Chart of Accounts].Code HAVING ((([Chart of Accounts].Code)='" & Replace(sWhatAccount, "'", "''") & "'));"
                    End Select

                    rsTrans005T = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rsTrans005T.Count > 0 Then
                        nActBalance = nActBalance + g_DataFunctions.GetValue(Format$(rsTrans005T(0).Item("SumofBkgamountDebit").ToString, ""), False)
                        nActBalance = nActBalance - g_DataFunctions.GetValue(rsTrans005T(0).Item("SumofBkgamountCredit").ToString, False)
                    End If


                    ' The result is debit minus credit from MLG010 plus debit minus credit from
                    ' the bookings, the same as the SQL version.
                    GetBalance_Access = nActBalance
                End If
            End If
        Catch ex As Exception
        End Try

        Return GetBalance_Access
    End Function
    ''' <summary>
    ''' Rebuilds the MLG010 period totals for dStartDate to dEndDate. When both dates fall in the
    ''' same calendar year, the PrevPrev routine for the database type rebuilds that year, and the
    ''' function returns True even if that routine reported an error. On SQL Server, a range that
    ''' spans years does nothing and returns False. On Access, such a range is merged into MLG010
    ''' row by row.
    ''' </summary>
    Public Function RecalcMLG010(ByVal dStartDate As Date, ByVal dEndDate As Date, Optional ByVal bCloseFlag As Boolean = True) As Boolean
        Dim Year1 As String = String.Empty
        Dim Year2 As String = String.Empty
        Dim nCredit As Double
        Dim nDebit As Double
        Dim rsMLG010 As DataView
        Dim rsSums As DataView
        Dim rsTemp As DataView
        Dim iRow As Short
        Dim iPeriod As Short
        Dim sAccount As String
        Dim sFields As String
        Dim sStart As String
        Dim sSQL As String
        Dim sTable As String
        Dim sEnd As String
        Dim sValues As String
        Dim anField As quanoNex.CreateutField
        Dim bFound As Boolean

        Try
            ' If reading the years fails, Year1 becomes empty, so it cannot equal Year2, and the
            ' same-year branch is skipped.
            Try
                Year1 = dStartDate.Year
                Year2 = dEndDate.Year
            Catch ex As Exception
                Year1 = ""
            End Try
            If Year1 = Year2 Then
                ' Both the checkbox branch and both arms of the year test call the same PrevPrev
                ' routine. Only the database type changes which routine runs. The checkbox is read
                ' from frmRecalculate directly.
                If frmRecalculate.chk0.Checked Then
                    Select Case g_nDatabaseType
                        Case eDatabaseType.SQLServer
                            RecalcMLG010_SQL_PrevPrev(dStartDate, dEndDate, Year1)
                        Case Else
                            RecalcMLG010_Access_PrevPrev(dStartDate, dEndDate, Year1)
                    End Select
                Else
                    Select Case g_nDatabaseType
                        Case eDatabaseType.SQLServer
                            If Year1 = globalVarsGL.g_sPrevYear Or Year1 = globalVarsGL.g_sActYear Then
                                RecalcMLG010_SQL_PrevPrev(dStartDate, dEndDate, Year1)
                            Else
                                RecalcMLG010_SQL_PrevPrev(dStartDate, dEndDate, Year1)
                            End If
                        Case Else
                            If Year1 = globalVarsGL.g_sPrevYear Or Year1 = globalVarsGL.g_sActYear Then
                                RecalcMLG010_Access_PrevPrev(dStartDate, dEndDate, Year1)
                            Else
                                RecalcMLG010_Access_PrevPrev(dStartDate, dEndDate, Year1)
                            End If
                    End Select
                End If
                RecalcMLG010 = True
            ElseIf g_nDatabaseType = eDatabaseType.SQLServer Then
            ElseIf g_nDatabaseType = eDatabaseType.Access Then
                ' Access path for a range spanning years. The bookings in the range are copied to
                ' a temporary table, and if any exist, MLG010 rows for the start year are deleted.
                ' Monthly sums are then written back with the start year as their year, and the
                ' periods keep counting past 12 instead of restarting in the next year.
                rsMLG010 = Nothing
                sStart = "#" & Format$(dStartDate, "MM\/dd\/yyyy") & "#"
                sEnd = "#" & Format$(dEndDate, "MM\/dd\/yyyy") & "#"
                sTable = CreateTemporaryTable("Temp_MLG005Recal", 7, "")
                sSQL = "SELECT DISTINCTROW MLG005.* INTO " & sTable & " FROM MLG005 "
                sSQL = sSQL & "WHERE MLG005.Bkgentrydate BETWEEN "
                sSQL = sSQL & sStart & " AND " & sEnd
                sSQL = sSQL & ";"
                BLLDF.ExecuteSQL(1, sSQL)

                sSQL = "SELECT DISTINCTROW " & sTable & ".* FROM " & sTable & " "
                sSQL = sSQL & "WHERE " & sTable & ".Bkgentrydate BETWEEN "
                sSQL = sSQL & sStart & " AND " & sEnd
                sSQL = sSQL & ";"
                rsTemp = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If rsTemp.Count <> 0 Then
                    sSQL = "DELETE DISTINCTROW MLG010.* "
                    sSQL = sSQL & "FROM MLG010 "
                    ' Access accepts double quotes as string delimiters, so the year is compared
                    ' as text.
                    sSQL = sSQL & "WHERE ((MLG010.ChanumYearperiod=""" & Year1 & """));"
                    BLLDF.ExecuteSQL(1, sSQL)

                    sSQL = "SELECT DISTINCTROW " & sTable & ".Bkgacctnum, Sum(" & sTable & ".BkgamountDebit) "
                    sSQL = sSQL & "AS SumOfBkgamountDebit, Sum(" & sTable & ".BkgamountCredit) AS "
                    ' Period is the absolute month difference from the start date plus 1. For
                    ' example, an entry date 14 months after the start month gives period 15, and
                    ' any date in the start month gives period 1.
                    sSQL = sSQL & "SumOfBkgamountCredit, abs(DateDiff(""m"",[Bkgentrydate]," & sStart & "))+1 "
                    sSQL = sSQL & "AS Period FROM " & sTable & " "
                    sSQL = sSQL & "GROUP BY " & sTable & ".Bkgacctnum, ABS(DateDiff(""m"",[Bkgentrydate]," & sStart & "))+1 "
                    sSQL = sSQL & "ORDER BY " & sTable & ".Bkgacctnum, ABS(DateDiff(""m"",[Bkgentrydate]," & sStart & "))+1;"
                    rsSums = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rsSums.Count > 0 Then
                        For iRow = 0 To rsSums.Count - 1
                            nDebit = 0
                            nCredit = 0
                            anField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sAccount = Format$(rsSums(iRow).Item("Bkgacctnum").ToString, "{0}")
                            iPeriod = CShort(rsSums(iRow).Item("Period"))
                            If rsSums(iRow).Item("SumOfBkgamountDebit").ToString.Length > 0 Then
                                nDebit = g_DataFunctions.GetValue(CStr(rsSums(iRow).Item("SumOfBkgamountDebit")), False)
                            End If
                            If rsSums(iRow).Item("SumOfBkgamountCredit").ToString.Length > 0 Then
                                nCredit = g_DataFunctions.GetValue(CStr(rsSums(iRow).Item("SumOfBkgamountCredit")), False)
                            End If
                            If F.Length(sAccount) > 0 Then
                                ' The value list and the field list describe three conditions
                                ' (account, year and period) in the same order, for FindADORecord
                                ' to match.
                                sValues = "2;" & sAccount & ";2;" & Year1 & ";1;" & CStr(iPeriod)
                                sFields = "Chanum;ChanumYearPeriod;ChanumMonthPeriod"
                                bFound = FindADORecord(0, 1, rsMLG010, "MLG010", sFields, sValues, "", False)
                                ' Each period is upserted. A missing row is inserted with the
                                ' sums. An existing row has the new sums added to its stored debit
                                ' and credit. A fresh CreateutField per row keeps the fields from
                                ' one row out of the next.
                                If rsMLG010.Count = 0 Then
                                    anField.SetSQLFields("Chanum", sAccount, 1)
                                    anField.SetSQLFields("ChanumYearPeriod", Year1, 1)
                                    anField.SetSQLFields("ChanumMonthPeriod", CStr(iPeriod), 0)
                                    anField.SetSQLFields("CharbalDebit", CStr(nDebit), 0)
                                    anField.SetSQLFields("CharbalCredit", CStr(nCredit), 0)
                                    anField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                                    anField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                                    arrField = anField.GetSQLFields()
                                    BLLDF.AddData(1, arrField, "MLG010")
                                Else
                                    anField.SetSQLFields("CharbalDebit", CStr(g_DataFunctions.GetValue(CStr(rsMLG010(0).Item("CharbalDebit")), False) + nDebit), 0)
                                    anField.SetSQLFields("CharbalCredit", CStr(g_DataFunctions.GetValue(CStr(rsMLG010(0).Item("CharbalCredit")), False) + nCredit), 0)
                                    anField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                                    anField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                                    arrField = anField.GetSQLFields()
                                    ' arrWhere is a shared array. ReDim Preserve grows it to the
                                    ' three conditions (account, year and period) that the update
                                    ' is restricted to.
                                    ReDim Preserve arrWhere(0)
                                    arrWhere(0).Name = "Chanum"
                                    arrWhere(0).Value = " = '" & sAccount & "'"
                                    ReDim Preserve arrWhere(1)
                                    arrWhere(1).Name = "ChanumYearPeriod"
                                    arrWhere(1).Value = " = " & Year1
                                    ReDim Preserve arrWhere(2)
                                    arrWhere(2).Name = "ChanumMonthPeriod"
                                    arrWhere(2).Value = " = " & CStr(iPeriod)
                                    sSQL = "SELECT * FROM MLG010 Where Chanum= " & sAccount & " AND ChanumYearPeriod = " & Year1 & " AND ChanumMonthPeriod = " & CStr(iPeriod) & " Order By Chanum;"
                                    If BLLDF.UpdateDataWithValidation(1, arrField, "MLG010", arrWhere, sSQL) Then
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' True is returned only when the range held bookings. An empty range returns
                    ' False and leaves MLG010 untouched.
                    RecalcMLG010 = True
                End If
            End If

            Exit Function

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds MLG010 for one year on SQL Server. Non-zero vouchers in the range are summed per
    ''' account and month offset, and voucher-0 rows in the range are copied with period 1. The
    ''' year's MLG010 rows are deleted only after the temporary table is filled. The totals are then
    ''' inserted grouped by account, year and period. A failure in the first steps jumps to the
    ''' handler before MLG010 is touched.
    ''' </summary>
    Private Sub RecalcMLG010_SQL_PrevPrev(ByVal dStartDate As Date, ByVal dEndDate As Date, ByVal g_sCalYear As String)
        Dim l_Err As ErrorStruct
        Dim sSQL As String = String.Empty
        Dim sStartDate As String
        Dim sEndDate As String
        Dim sMessage As String
        Dim tblTemp As String

        Try
            sStartDate = Format$(dStartDate, "MM\/dd\/yyyy")
            sEndDate = Format$(dEndDate, "MM\/dd\/yyyy")

            ' A "##" name is a SQL Server global temporary table, visible to other sessions. Any
            ' leftover copy is dropped first, so the CREATE TABLE below does not fail.
            tblTemp = "##tmpMLG005"

            If BLLDF.TableExists(1, "" & tblTemp & "") Then
                sSQL = "DROP TABLE " & tblTemp
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            sSQL = "CREATE TABLE [" & tblTemp & "] (Chanum varchar(10),ChanumYearPeriod varchar(4),ChanumMonthPeriod int, "
            sSQL = sSQL & "BkgamountDebit float,BkgamountCredit float,Bkgentrydate datetime)"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "INSERT INTO [" & tblTemp & "] "
            sSQL = sSQL & "( Chanum, ChanumYearPeriod, ChanumMonthPeriod, BkgamountDebit, BkgamountCredit, Bkgentrydate ) "
            sSQL = sSQL & "SELECT MLG005.Bkgacctnum, '" & g_sCalYear & "' AS ChanumYearPeriod, "
            ' SQL Server's DATEDIFF counts month boundaries crossed. An entry anywhere in the
            ' start month gives 0, which becomes period 1. An entry two months later gives period
            ' 3.
            sSQL = sSQL & "Abs(DateDiff(""M"",Convert(DATETIME, '" & dStartDate.ToString("MM\/dd\/yyyy") & "', 101),[Bkgentrydate]))+1 AS ChanumMonthPeriod, "
            sSQL = sSQL & "Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, "
            sSQL = sSQL & "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, "
            sSQL = sSQL & "MLG005.Bkgentrydate "
            sSQL = sSQL & "From MLG005 "
            ' Non-zero vouchers are spread over periods by entry date. The range test sits in
            ' HAVING, after grouping by entry date.
            sSQL = sSQL & "Where(((MLG005.Bkgvoucher) <> 0)) "
            sSQL = sSQL & "GROUP BY MLG005.Bkgacctnum, "
            sSQL = sSQL & "Abs(DateDiff(M,'" & dStartDate & "',[Bkgentrydate]))+1, "
            sSQL = sSQL & "MLG005.Bkgentrydate "
            sSQL = sSQL & "HAVING (((MLG005.Bkgentrydate) Between Convert(DATETIME, '" & dStartDate.ToString("MM\/dd\/yyyy") & "', 101) And Convert(DATETIME, '" & dEndDate.ToString("MM\/dd\/yyyy") & "', 101))) "

            BLLDF.ExecuteSQL(1, sSQL)

            ' Every voucher-0 row in the range is stored as period 1, whatever its entry date, one
            ' row per booking, so each of them counts toward the first period.
            sSQL = "INSERT INTO [" & tblTemp & "] "
            sSQL = sSQL & "( Bkgentrydate, Chanum, BkgamountDebit, BkgamountCredit, "
            sSQL = sSQL & "ChanumYearPeriod, ChanumMonthPeriod ) "
            sSQL = sSQL & "SELECT MLG005.Bkgentrydate, MLG005.Bkgacctnum, MLG005.BkgamountDebit, "
            sSQL = sSQL & "MLG005.BkgamountCredit, '" & g_sCalYear & "' AS ChanumYearPeriod, '1' AS ChanumMonthPeriod "
            sSQL = sSQL & "From MLG005 "
            sSQL = sSQL & "WHERE (((MLG005.Bkgvoucher)=0) AND "
            sSQL = sSQL & "((MLG005.Bkgentrydate) Between Convert(DATETIME,'" & dStartDate.ToString("MM\/dd\/yyyy") & "', 101) And Convert(DATETIME, '" & dEndDate.ToString("MM\/dd\/yyyy") & "', 101)));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' Every MLG010 row of the year is removed before the rebuild, so periods that no
            ' longer have bookings disappear instead of keeping old totals.
            sSQL = "DELETE  FROM MLG010 WHERE ((MLG010.ChanumYearperiod='" & g_sCalYear & "')) "

            BLLDF.ExecuteSQL(1, sSQL)

            ' The final insert sums the temporary rows per account, year and period, and stamps
            ' them with today's date and APP_SIGN.
            sSQL = "INSERT INTO MLG010 ( Chanum, ChanumYearperiod, ChanumMonthperiod, "
            sSQL = sSQL & "CharbalDebit, CharbalCredit, [Date Entered], [Entered By] ) "
            sSQL = sSQL & "SELECT " & tblTemp & ".Chanum, " & tblTemp & ".ChanumYearPeriod, "
            sSQL = sSQL & "" & tblTemp & ".ChanumMonthPeriod, Sum(" & tblTemp & ".BkgamountDebit) AS CharbalDebit, "
            sSQL = sSQL & "Sum(" & tblTemp & ".BkgamountCredit) AS CharbalCredit, "
            sSQL = sSQL & "Convert(DATETIME,'" & Now.ToString("MM\/dd\/yyyy") & "', 101) AS [Date Entered], '" & globalVarsGL.APP_SIGN & "' AS [Entered By] "
            sSQL = sSQL & "FROM " & tblTemp & " "
            sSQL = sSQL & " GROUP BY " & tblTemp & ".Chanum, " & tblTemp & ".ChanumYearPeriod, " & tblTemp & ".ChanumMonthPeriod;"

            BLLDF.ExecuteSQL(1, sSQL)
            Exit Sub

        Catch ex As Exception
            ' ShowErrors reports the error with type 5. A returned state of 1 exits quietly, and
            ' any other state also shows message 349. In every case MLG010 is left as the failed
            ' step left it.
            l_Err.nErrorCode = Err.Number
            l_Err.sErrorMess = Err.Description
            l_Err.nType = 5
            Dim lState As Short = ShowErrors(l_Err)
            If lState = 1 Then
                Exit Sub
            Else
                sMessage = g_Messages.ShowMessage(349, New String() {})
                MsgBox(sMessage, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' The Access version of the one-year rebuild. SELECT INTO creates the temporary table from the
    ''' MLG005 columns plus the computed year and period for non-zero vouchers. Voucher-0 rows are
    ''' then appended with period "1". The year's MLG010 rows are deleted, and the grouped totals
    ''' are inserted. CreateTemporaryTable supplies the table name.
    ''' </summary>
    Private Sub RecalcMLG010_Access_PrevPrev(ByVal dStartDate As Date, ByVal dEndDate As Date, ByVal g_sCalYear As String)
        Dim l_Err As ErrorStruct
        Dim sSQL As String
        Dim sMessage As String
        Dim sTable As String

        Try
            sTable = CreateTemporaryTable("Temp_MLG005a", 7, "")

            sSQL = "SELECT DISTINCTROW MLG005.*, """ & g_sCalYear & """ AS ChanumYearPeriod, "
            ' Access DateDiff with "m" counts calendar month boundaries, so the period numbering
            ' matches the SQL Server version: the start month is period 1.
            sSQL = sSQL & "abs(DateDiff(""m"",#"
            sSQL = sSQL & Format$(dStartDate, "MM\/dd\/yyyy") & "#,[Bkgentrydate]))+1 AS "
            sSQL = sSQL & "ChanumMonthPeriod INTO " & sTable & " "
            sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate "
            sSQL = sSQL & "Between #" & Format$(dStartDate, "MM\/dd\/yyyy")
            sSQL = sSQL & "# And #" & Format$(dEndDate, "MM\/dd\/yyyy") & "#) AND "
            sSQL = sSQL & "(MLG005.Bkgvoucher<> 0));"

            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "INSERT INTO " & sTable & " ( Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate,"
            sSQL = sSQL & "Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit,"
            sSQL = sSQL & "Bkgvouseqvat, BkgTranNr, [Date Entered], [Entered By], [Date Updated], [Updated By],"
            sSQL = sSQL & "ChanumYearPeriod, ChanumMonthPeriod ) "
            sSQL = sSQL & "SELECT DISTINCTROW MLG005.Bkgvouchergr, MLG005.Bkgvoucher, "
            sSQL = sSQL & "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.Bkgvoudate, MLG005.Bkgacctnum, "
            sSQL = sSQL & "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgamountDebit, "
            sSQL = sSQL & "MLG005.BkgamountCredit, MLG005.Bkgvouseqvat, MLG005.BkgTranNr, MLG005.[Date Entered], "
            sSQL = sSQL & "MLG005.[Entered By], MLG005.[Date Updated], MLG005.[Updated By], "
            sSQL = sSQL & """" & g_sCalYear & """ AS ChanumYearPeriod, "
            sSQL = sSQL & """1"" AS ChanumMonthPeriod "
            sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate Between #" & Format$(dStartDate, "MM\/dd\/yyyy")
            sSQL = sSQL & "# And #" & Format$(dEndDate, "MM\/dd\/yyyy") & "#) AND (MLG005.Bkgvoucher = 0));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' The year is compared with a double-quoted literal, so only rows whose
            ' ChanumYearperiod text equals the year are removed.
            sSQL = "DELETE DISTINCTROW MLG010.* "
            sSQL = sSQL & "FROM MLG010 "
            sSQL = sSQL & "WHERE ((MLG010.ChanumYearperiod=""" & g_sCalYear & """));"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "INSERT INTO MLG010 ( Chanum, ChanumYearperiod, ChanumMonthperiod, CharbalDebit, "
            sSQL = sSQL & "CharbalCredit, [Date Entered], [Entered By], [Date Updated], [Updated By] ) "
            sSQL = sSQL & "SELECT DISTINCTROW " & sTable & ".Bkgacctnum, " & sTable & ".ChanumYearPeriod, "
            sSQL = sSQL & "" & sTable & ".ChanumMonthPeriod, Sum(" & sTable & ".BkgamountDebit) AS CharbalDebit, "
            sSQL = sSQL & "Sum(" & sTable & ".BkgamountCredit) AS CharbalCredit, "
            ' The date and sign literals are also listed in GROUP BY. They are the same on every
            ' row, so they do not split any group.
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy") & "# AS [Date Entered], """ & globalVarsGL.APP_SIGN & """ AS [Entered By], "
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy") & "# AS [Date Update], """ & globalVarsGL.APP_SIGN & """ AS [Updated By] "
            sSQL = sSQL & "FROM " & sTable & " "
            sSQL = sSQL & " GROUP BY " & sTable & ".Bkgacctnum, " & sTable & ".ChanumYearPeriod, " & sTable & ".ChanumMonthPeriod, "
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy")
            sSQL = sSQL & "#,""" & globalVarsGL.APP_SIGN
            sSQL = sSQL & """,#" & Format$(Now, "MM\/dd\/yyyy") & "#,"""
            sSQL = sSQL & globalVarsGL.APP_SIGN & """;"

            BLLDF.ExecuteSQL(1, sSQL)
            Exit Sub

        Catch ex As Exception
            l_Err.nErrorCode = Err.Number
            l_Err.sErrorMess = Err.Description
            l_Err.nType = 5
            Dim lState As Short = ShowErrors(l_Err)
            If lState = 1 Then
                Exit Sub
            Else
                sMessage = g_Messages.ShowMessage(349, New String() {})
                MsgBox(sMessage, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds MLG010 on Access for the whole current year, and for the previous year too when it
    ''' has periods. Non-zero vouchers are numbered by month from each year's own calendar start,
    ''' voucher-0 rows of each year go to period 1, and only the years covered are deleted before
    ''' the grouped insert. The Finally block removes the temporary tables afterwards, even when a
    ''' step fails.
    ''' </summary>
    Private Sub RecalcMLG010_Access()
        Dim l_Err As ErrorStruct
        Dim dWhatDate As Date
        Dim nYear As Integer
        Dim sYear As String
        Dim sPYear As String
        Dim sSQL As String
        Dim sMessage As String
        Dim sTable As String
        Dim iPrevYear As Short

        Try
            sTable = CreateTemporaryTable("Temp_MLG005a", 7, "")

            ' CShort of a Boolean gives -1 for True and 0 for False. The If tests below treat any
            ' non-zero value as True, so -1 selects the previous-year branches.
            iPrevYear = CShort((globalVarsGL.g_nPrevPeriods > 0))

            'close year open year
            If iPrevYear Then
                ' With a previous year, SELECT INTO creates the temporary table from that year's
                ' non-zero vouchers. Without one, the current year's non-zero vouchers create it
                ' in the Else branch, so the table exists before any INSERT runs.
                sSQL = "SELECT DISTINCTROW MLG005.*, """ & globalVarsGL.g_sPrevYear & """ AS ChanumYearPeriod, "
                sSQL = sSQL & "abs(DateDiff(""m"",#"
                sSQL = sSQL & Format$(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy") & "#,[Bkgentrydate]))+1 AS "
                sSQL = sSQL & "ChanumMonthPeriod INTO " & sTable & " "
                sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate "
                sSQL = sSQL & "Between #" & Format$(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                sSQL = sSQL & "# And #" & Format$(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/yyyy") & "#) AND "
                sSQL = sSQL & "(MLG005.Bkgvoucher<> 0));"
                BLLDF.ExecuteSQL(1, sSQL)

                sSQL = "INSERT INTO " & sTable & " ( Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate,"
                sSQL = sSQL & "Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit,"
                sSQL = sSQL & "Bkgvouseqvat, BkgTranNr, [Date Entered], [Entered By], [Date Updated], [Updated By],"
                sSQL = sSQL & "ChanumYearPeriod, ChanumMonthPeriod ) "
                sSQL = sSQL & "SELECT DISTINCTROW MLG005.Bkgvouchergr, MLG005.Bkgvoucher, "
                sSQL = sSQL & "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.Bkgvoudate, MLG005.Bkgacctnum, "
                sSQL = sSQL & "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgamountDebit, "
                sSQL = sSQL & "MLG005.BkgamountCredit, MLG005.Bkgvouseqvat, MLG005.BkgTranNr, MLG005.[Date Entered], "
                sSQL = sSQL & "MLG005.[Entered By], MLG005.[Date Updated], MLG005.[Updated By], "
                sSQL = sSQL & """" & globalVarsGL.g_sPrevYear & """ AS ChanumYearPeriod, "
                sSQL = sSQL & """1"" AS ChanumMonthPeriod "
                sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate Between #" & Format$(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                sSQL = sSQL & "# And #" & Format$(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/yyyy") & "#) AND (MLG005.Bkgvoucher = 0));"
                BLLDF.ExecuteSQL(1, sSQL)
            Else
                sSQL = "SELECT DISTINCTROW MLG005.*, """ & globalVarsGL.g_sActYear & """ AS ChanumYearPeriod, "
                sSQL = sSQL & "abs(DateDiff(""m"",#"
                sSQL = sSQL & Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy") & "#,[Bkgentrydate]))+1 AS "
                sSQL = sSQL & "ChanumMonthPeriod INTO " & sTable & " "
                sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate "
                sSQL = sSQL & "Between #" & Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                sSQL = sSQL & "# And #" & Format$(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy") & "#)  AND "
                sSQL = sSQL & "(MLG005.Bkgvoucher<> 0));"
                BLLDF.ExecuteSQL(1, sSQL)
            End If


            ' The current year's non-zero vouchers are appended here only when the previous year
            ' created the table. Otherwise they were already loaded by the SELECT INTO above.
            If iPrevYear Then
                'open year
                sSQL = "INSERT INTO " & sTable & " ( Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate,"
                sSQL = sSQL & "Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit,"
                sSQL = sSQL & "Bkgvouseqvat, BkgTranNr, [Date Entered], [Entered By], [Date Updated], [Updated By],"
                sSQL = sSQL & "ChanumYearPeriod, ChanumMonthPeriod ) "
                sSQL = sSQL & "SELECT DISTINCTROW MLG005.Bkgvouchergr, MLG005.Bkgvoucher, "
                sSQL = sSQL & "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.Bkgvoudate, MLG005.Bkgacctnum, "
                sSQL = sSQL & "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgamountDebit, "
                sSQL = sSQL & "MLG005.BkgamountCredit, MLG005.Bkgvouseqvat, MLG005.BkgTranNr, MLG005.[Date Entered], "
                sSQL = sSQL & "MLG005.[Entered By], MLG005.[Date Updated], MLG005.[Updated By], "
                sSQL = sSQL & """" & globalVarsGL.g_sActYear & """ AS ChanumYearPeriod, abs(DateDiff(""m"",#"
                sSQL = sSQL & Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy") & "#,[Bkgentrydate]))+1 AS ChanumMonthPeriod "
                sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate Between #" & Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                sSQL = sSQL & "# And #" & Format$(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy") & "#) AND "
                sSQL = sSQL & "(MLG005.Bkgvoucher<>0));"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The current year's voucher-0 rows are always appended with period 1, whichever
            ' branch created the table.
            sSQL = "INSERT INTO " & sTable & " ( Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate,"
            sSQL = sSQL & "Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit,"
            sSQL = sSQL & "Bkgvouseqvat, BkgTranNr, [Date Entered], [Entered By], [Date Updated], [Updated By],"
            sSQL = sSQL & "ChanumYearPeriod, ChanumMonthPeriod ) "
            sSQL = sSQL & "SELECT DISTINCTROW MLG005.Bkgvouchergr, MLG005.Bkgvoucher, "
            sSQL = sSQL & "MLG005.Bkgvouchseq, MLG005.Bkgentrydate, MLG005.Bkgvoudate, MLG005.Bkgacctnum, "
            sSQL = sSQL & "MLG005.BkgacctnumOpp, MLG005.Bkgtext, MLG005.BkgamountDebit, "
            sSQL = sSQL & "MLG005.BkgamountCredit, MLG005.Bkgvouseqvat, MLG005.BkgTranNr, MLG005.[Date Entered], "
            sSQL = sSQL & "MLG005.[Entered By], MLG005.[Date Updated], MLG005.[Updated By], "
            sSQL = sSQL & """" & globalVarsGL.g_sActYear & """ AS ChanumYearPeriod, "
            sSQL = sSQL & """1"" AS ChanumMonthPeriod "
            sSQL = sSQL & "FROM MLG005 WHERE ((MLG005.Bkgentrydate Between #" & Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
            sSQL = sSQL & "# And #" & Format$(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy") & "#) AND (MLG005.Bkgvoucher =0));"
            BLLDF.ExecuteSQL(1, sSQL)

            sSQL = "DELETE DISTINCTROW MLG010.* "
            sSQL = sSQL & "FROM MLG010 "
            ' The delete covers both year labels only when the previous year was loaded, so a year
            ' that was not rebuilt keeps its rows.
            If iPrevYear Then
                sSQL = sSQL & "WHERE ((MLG010.ChanumYearperiod=""" & globalVarsGL.g_sPrevYear & """ OR "
                sSQL = sSQL & "MLG010.ChanumYearperiod=""" & globalVarsGL.g_sActYear & """));"
            Else
                sSQL = sSQL & "WHERE ((MLG010.ChanumYearperiod=""" & globalVarsGL.g_sActYear & """));"
            End If
            BLLDF.ExecuteSQL(1, sSQL)


            sSQL = "INSERT INTO MLG010 ( Chanum, ChanumYearperiod, ChanumMonthperiod, CharbalDebit, "
            sSQL = sSQL & "CharbalCredit, [Date Entered], [Entered By], [Date Updated], [Updated By] ) "
            sSQL = sSQL & "SELECT DISTINCTROW " & sTable & ".Bkgacctnum, " & sTable & ".ChanumYearPeriod, "
            sSQL = sSQL & "" & sTable & ".ChanumMonthPeriod, Sum(" & sTable & ".BkgamountDebit) AS CharbalDebit, "
            sSQL = sSQL & "Sum(" & sTable & ".BkgamountCredit) AS CharbalCredit, "
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy") & "# AS [Date Entered], """ & globalVarsGL.APP_SIGN & """ AS [Entered By], "
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy") & "# AS [Date Update], """ & globalVarsGL.APP_SIGN & """ AS [Updated By] "
            sSQL = sSQL & "FROM " & sTable & " "
            sSQL = sSQL & " GROUP BY " & sTable & ".Bkgacctnum, " & sTable & ".ChanumYearPeriod, " & sTable & ".ChanumMonthPeriod, "
            sSQL = sSQL & "#" & Format$(Now, "MM\/dd\/yyyy")
            sSQL = sSQL & "#,""" & globalVarsGL.APP_SIGN
            sSQL = sSQL & """,#" & Format$(Now, "MM\/dd\/yyyy") & "#,"""
            sSQL = sSQL & globalVarsGL.APP_SIGN & """;"
            BLLDF.ExecuteSQL(1, sSQL)

            'only after recalculation
            If F.Length(globalVarsGL.g_sPrevYear) > 0 Then
                sPYear = globalVarsGL.g_sPrevYear
                nYear = F.GVal(globalVarsGL.g_sPrevYear) - 1
                sYear = Format$(nYear, "")
                dWhatDate = globalVarsGL.g_dPrevCalStart
            Else
                sPYear = globalVarsGL.g_sActYear
                nYear = F.GVal(globalVarsGL.g_sActYear) - 1
                sYear = Format$(nYear, "")
                dWhatDate = globalVarsGL.g_dActCalStart
            End If

            Exit Sub

        Catch ex As Exception
            l_Err.nErrorCode = Err.Number
            l_Err.sErrorMess = Err.Description
            l_Err.nType = 5
            Dim lState As Short = ShowErrors(l_Err)
            If lState = 1 Then
                Exit Sub
            Else
                sMessage = g_Messages.ShowMessage(349, New String() {})
                MsgBox(sMessage, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        Finally
            ' The temporary tables are removed by the company number followed by 7, the same 7
            ' passed to CreateTemporaryTable above. Because this runs in Finally, it happens on
            ' both success and failure.
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the GL_RecalcMLG010 stored procedure with the previous-year and current-year date
    ''' ranges and year labels, all as strings. When the previous year has no periods, its three
    ''' values stay empty. Exceptions are swallowed, so a failed call leaves no trace.
    ''' </summary>
    Private Sub RecalcMLG010_SQL()
        Dim oParameters() As System.Data.Common.DbParameter
        Dim sStart As String
        Dim sEnd As String

        Dim sCurrearStartDt As String
        Dim sCurrYearEndDt As String

        Dim rsAcct As DataView = Nothing

        Dim sStartPrevYearDt As String = String.Empty
        Dim sEndPrevYearDt As String = String.Empty
        Dim sPrevYear As String = String.Empty

        Dim dbComDA As DbCompanyHelperDA

        dbComDA = New DbCompanyHelperDA

        Try
            sStart = Format$(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
            sEnd = Format$(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/yyyy")
            sCurrearStartDt = Format$(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
            sCurrYearEndDt = Format$(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy")

            If globalVarsGL.g_nPrevPeriods > 0 Then
                sStartPrevYearDt = sStart
                sEndPrevYearDt = sEnd
                sPrevYear = globalVarsGL.g_sPrevYear
            End If

            Dim sStored = "GL_RecalcMLG010"
            ReDim Preserve oParameters(0)
            ' Each value is wrapped in two single quotes on each side. An empty previous-year
            ' value is therefore sent as four single quotes.
            oParameters(0) = dbComDA.CreateParameter("@A_PrevStartDate_DT", DbType.String, "''" & sStartPrevYearDt & "''")
            ReDim Preserve oParameters(1)
            oParameters(1) = dbComDA.CreateParameter("@A_PrevEndDate_DT", DbType.String, "''" & sEndPrevYearDt & "''")
            ReDim Preserve oParameters(2)
            oParameters(2) = dbComDA.CreateParameter("@A_PrevYear_VC", DbType.String, "''" & sPrevYear & "''")

            ReDim Preserve oParameters(3)
            oParameters(3) = dbComDA.CreateParameter("@A_CurrStartDate_DT", DbType.String, "''" & sCurrearStartDt & "''")
            ReDim Preserve oParameters(4)
            oParameters(4) = dbComDA.CreateParameter("@A_CurrEndDate_DT", DbType.String, "''" & sCurrYearEndDt & "''")
            ReDim Preserve oParameters(5)
            oParameters(5) = dbComDA.CreateParameter("@A_CurrYear_VC", DbType.String, "''" & globalVarsGL.g_sActYear & "''")

            BLLDF.ExecuteStoredProcedureData(1, sStored, oParameters)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Vatnumvat field of the MLG004 row for VAT category sWhatCode, or an empty string
    ''' when the code is blank or not found. There is no Catch, so a lookup exception reaches the
    ''' caller.
    ''' </summary>
    Public Function GetVATAcct(ByVal sWhatCode As String) As String
        Dim sAccount As String = String.Empty
        Dim rsAcct As DataView = Nothing
        Dim retValue As Boolean

        Try

            If sWhatCode <> "" Then
                retValue = FindADORecord(0, 1, rsAcct, "MLG004", "Vatcat", "::" & sWhatCode, "", False)
                If rsAcct.Count > 0 Then
                    sAccount = Format$(rsAcct(0).Item("Vatnumvat").ToString, "{0}")
                End If
            Else
                sAccount = ""
            End If

        Finally
            GetVATAcct = sAccount
        End Try
    End Function
    ''' <summary>
    ''' Returns the VatUrproduktion flag of the VAT category. CalculateVATEntries uses it to keep
    ''' the full VAT on an inclusive amount. A blank code, a missing row or an exception returns
    ''' False.
    ''' </summary>
    Public Function GetVATIfUr(ByVal sWhatCode As String) As Boolean
        Dim rsAcct As DataView = Nothing
        Dim retValue As Boolean
        Dim bVatUr As Boolean

        Try
            If sWhatCode <> "" Then
                retValue = FindADORecord(0, 1, rsAcct, "MLG004", "Vatcat", "::" & sWhatCode, "", False)
                If rsAcct.Count <> 0 Then
                    bVatUr = rsAcct(0).Item("VatUrproduktion")
                End If
            End If

        Catch ex As Exception
        Finally
            GetVATIfUr = bVatUr
        End Try
    End Function
    ''' <summary>
    ''' Returns the Vatinclu flag of VAT category sWhatCode. A blank code, a missing row or a
    ''' swallowed exception returns False.
    ''' </summary>
    Public Function GetVATInclu(ByVal sWhatCode As String) As Boolean
        Dim rsAcct As DataView = Nothing
        Dim retValue As Boolean
        Dim bVatInclu As Boolean

        Try
            If sWhatCode <> "" Then
                retValue = FindADORecord(0, 1, rsAcct, "MLG004", "Vatcat", "::" & sWhatCode, "", False)
                If rsAcct.Count <> 0 Then
                    bVatInclu = rsAcct(0).Item("Vatinclu")
                End If
            End If

        Catch ex As Exception
        Finally
            GetVATInclu = bVatInclu
        End Try
    End Function

    ''' <summary>
    ''' Fills the VAT_ID_swiss table when it has no "010" row. It inserts 63 IDs, and some of them
    ''' are marked as calculated with a link formula combining other IDs. When "010" already exists,
    ''' it runs CheckVATIDswiss1 to add the later IDs and then CheckVATIDswiss3 to update the "399"
    ''' formula. Only the "010" row is checked, so a table that already has "010" but misses other
    ''' IDs is not completed here.
    ''' </summary>
    Public Sub CheckVATIDswissOrig()
        Dim rsVATID As DataView = New DataView
        Dim rsControl As DataView = New DataView
        Dim rsControlVATID As DataView = New DataView
        Dim sSQL As String
        Dim arrVATID() As String
        Dim sVATID As String

        Try
            sVATID = "010"
            sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(sVATID) & "'"

            rsVATID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsVATID.Count = 0 Then
                ' The array holds indexes 0 to 62, which is 63 IDs, and the insert loop below uses
                ' the same bounds. Adding an ID means changing the ReDim and the loop limit
                ' together.
                ReDim arrVATID(62)
                arrVATID(0) = "010"
                arrVATID(1) = "020"
                arrVATID(2) = "030"
                arrVATID(3) = "040"
                arrVATID(4) = "042"
                arrVATID(5) = "043"
                arrVATID(6) = "044"
                arrVATID(7) = "045"
                arrVATID(8) = "050"
                arrVATID(9) = "060"
                arrVATID(10) = "070"
                arrVATID(11) = "070St"
                arrVATID(12) = "071"
                arrVATID(13) = "071St"
                arrVATID(14) = "074"
                arrVATID(15) = "074St"
                arrVATID(16) = "080"
                arrVATID(17) = "090"
                arrVATID(18) = "090St"
                arrVATID(19) = "100"
                arrVATID(20) = "110"
                arrVATID(21) = "111"
                arrVATID(22) = "130"
                arrVATID(23) = "140"
                arrVATID(24) = "150"
                arrVATID(25) = "160"
                arrVATID(26) = "200"
                arrVATID(27) = "205"
                arrVATID(28) = "220"
                arrVATID(29) = "221"
                arrVATID(30) = "225"
                arrVATID(31) = "230"
                arrVATID(32) = "235"
                arrVATID(33) = "280"
                arrVATID(34) = "289"
                arrVATID(35) = "299"
                arrVATID(36) = "300"
                arrVATID(37) = "300St"
                arrVATID(38) = "301"
                arrVATID(39) = "301St"
                arrVATID(40) = "310"
                arrVATID(41) = "310St"
                arrVATID(42) = "311"
                arrVATID(43) = "311St"
                arrVATID(44) = "340"
                arrVATID(45) = "340St"
                arrVATID(46) = "341"
                arrVATID(47) = "341St"
                arrVATID(48) = "380"
                arrVATID(49) = "380St"
                arrVATID(50) = "381"
                arrVATID(51) = "381St"
                arrVATID(52) = "399"
                arrVATID(53) = "400"
                arrVATID(54) = "405"
                arrVATID(55) = "410"
                arrVATID(56) = "415"
                arrVATID(57) = "420"
                arrVATID(58) = "479"
                arrVATID(59) = "500"
                arrVATID(60) = "510"
                arrVATID(61) = "900"
                arrVATID(62) = "910"

                Dim Index As Short
                For Index = 0 To 62
                    Dim anVatIDswiss As quanoNex.CreateutField
                    anVatIDswiss = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    anVatIDswiss.SetSQLFields("VAT_ID", arrVATID(Index), 1)
                    ' Calculated IDs get VATIDCalculatedFix set to True and a formula of other IDs
                    ' joined by + and -. For example, "030" is "010 + 020". "150" and "160" share
                    ' one formula, as do "500" and "510". Every other ID is stored with the flag
                    ' False and no formula.
                    If arrVATID(Index) = "030" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "010 + 020", 1)
                    ElseIf arrVATID(Index) = "050" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "040 - 045", 1)
                    ElseIf arrVATID(Index) = "060" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "030 - 050", 1)
                    ElseIf arrVATID(Index) = "080" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "060", 1)
                    ElseIf arrVATID(Index) = "100" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "070St + 071St + 074St + 090St", 1)
                    ElseIf arrVATID(Index) = "140" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "110 + 111 - 130", 1)
                    ElseIf arrVATID(Index) = "150" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "100 - 140", 1)
                    ElseIf arrVATID(Index) = "160" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "100 - 140", 1)

                    ElseIf arrVATID(Index) = "289" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "220 + 221 + 225 + 230 + 235", 1)
                    ElseIf arrVATID(Index) = "299" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "200 - 289", 1)
                    ElseIf arrVATID(Index) = "399" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "300st + 310st + 340st + 380st + 301st + 311st + 341st + 381st", 1)
                    ElseIf arrVATID(Index) = "479" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "400 + 405 + 410 - 415 - 420", 1)
                    ElseIf arrVATID(Index) = "500" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                    ElseIf arrVATID(Index) = "510" Then
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                        anVatIDswiss.SetSQLFields("VAT_IDLinks", "399 - 479", 1)
                    Else
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", False, 3)
                    End If

                    ' Each ID is inserted as a separate row. A failure partway is swallowed and
                    ' leaves the rows added so far.
                    arrField = anVatIDswiss.GetSQLFields()
                    BLLDF.AddData(1, arrField, "VAT_ID_swiss")
                Next
            Else
                CheckVATIDswiss1()
                CheckVATIDswiss3()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Updates the "399" row when its link formula is empty or still the four-term version. The
    ''' update writes the eight-term formula that also includes 301st, 311st, 341st and 381st. After
    ''' the update the old text no longer matches, so running this again changes nothing. Nothing
    ''' happens when "399" does not exist.
    ''' </summary>
    Public Sub CheckVATIDswiss3()
        Dim rsVATID As DataView = New DataView
        Dim rsControl As DataView = New DataView
        Dim rsControlVATID As DataView = New DataView
        Dim sSQL As String
        Dim arrVATID() As String
        Dim sVATID As String
        Dim sDisabled As String

        Try
            sVATID = "399"
            sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(sVATID) & "'"

            rsVATID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Not rsVATID.Count = 0 Then
                sDisabled = rsVATID(0).Item("VAT_IDLinks").ToString
                ' Option Compare Text makes this match ignore case, so a stored "300St + ..." with
                ' the same terms also counts as the four-term version.
                If sDisabled = "" Or sDisabled = "300st + 310st + 340st + 380st" Then
                    ReDim arrVATID(0)
                    arrVATID(0) = "399"

                    Dim Index As Short
                    For Index = 0 To 0
                        Dim anVatIDswiss As quanoNex.CreateutField
                        anVatIDswiss = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                        anVatIDswiss.SetSQLFields("VAT_ID", arrVATID(Index), 1)
                        If arrVATID(Index) = "399" Then
                            anVatIDswiss.SetSQLFields("VATIDCalculatedFix", True, 3)
                            anVatIDswiss.SetSQLFields("VAT_IDLinks", "300st + 310st + 340st + 380st + 301st + 311st + 341st + 381st", 1)
                        End If
                        arrField = anVatIDswiss.GetSQLFields()
                        ' The update is restricted to the row whose VAT_ID equals "399". The same
                        ' selection is passed as the validation query.
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "VAT_ID"
                        arrWhere(0).Value = " = '" & Trim(sVATID) & "'"
                        sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(sVATID) & "'"
                        If BLLDF.UpdateDataWithValidation(1, arrField, "VAT_ID_swiss", arrWhere, sSQL) Then
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds the eight IDs "301", "311", "341" and "381" and their "St" variants when "301" is
    ''' missing, each with VATIDCalculatedFix set to False. Only "301" is checked, so if it exists
    ''' the other seven are assumed to exist as well.
    ''' </summary>
    Public Sub CheckVATIDswiss1()
        Dim rsVATID As DataView = New DataView
        Dim rsControl As DataView = New DataView
        Dim rsControlVATID As DataView = New DataView
        Dim sSQL As String
        Dim arrVATID() As String
        Dim sVATID As String

        Try
            sVATID = "301"
            sSQL = "SELECT * FROM VAT_ID_swiss WHERE VAT_ID = '" & Trim(sVATID) & "'"

            rsVATID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsVATID.Count = 0 Then
                ReDim arrVATID(7)
                arrVATID(0) = "301"
                arrVATID(1) = "301St"
                arrVATID(2) = "311"
                arrVATID(3) = "311St"
                arrVATID(4) = "341"
                arrVATID(5) = "341St"
                arrVATID(6) = "381"
                arrVATID(7) = "381St"

                Dim Index As Short
                For Index = 0 To 7
                    Dim anVatIDswiss As quanoNex.CreateutField
                    anVatIDswiss = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    anVatIDswiss.SetSQLFields("VAT_ID", arrVATID(Index), 1)
                    ' None of the eight IDs in this list matches the IDs tested in these branches,
                    ' so every row goes to the final branch and is stored with the flag False and
                    ' no formula.
                    If arrVATID(Index) = "289" Then
                    ElseIf arrVATID(Index) = "299" Then
                    ElseIf arrVATID(Index) = "399" Then
                    ElseIf arrVATID(Index) = "479" Then
                    ElseIf arrVATID(Index) = "500" Then
                    ElseIf arrVATID(Index) = "510" Then
                    Else
                        anVatIDswiss.SetSQLFields("VATIDCalculatedFix", False, 3)
                    End If

                    arrField = anVatIDswiss.GetSQLFields()
                    BLLDF.AddData(1, arrField, "VAT_ID_swiss")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub


End Module
