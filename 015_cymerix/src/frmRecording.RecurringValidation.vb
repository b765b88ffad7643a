' Builds and checks the recurring-booking part of frmRecording. R_ShowRecord copies one booking
' row into grd0 and rewrites that booking's RecurForBooking row from its RecurBookStanding row,
' and R_LoadGridNames describes the seven grid columns in the same order that row is filled.
' R_SaveData runs R_ValidateData, saves, clears the form and calls R_Set2Grid to reload grd1 and
' reselect a row. R_ValidateData runs its field checks in a fixed order and stops at the first
' that fails; each check beeps, shows a message and focuses the offending control, and an
' exception inside a check makes it return False. Option Compare Text makes string comparisons
' here, such as the one against "DIV", ignore case.
Option Compare Text

Imports cymerix.ixleNia
Imports cymerix.fenmeTia
Imports cymerix.bradeZo.InBalanceDBManager
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region " Variables Declaration "


#End Region


#Region " Functions Entry - Exit "

    ''' <summary>
    ''' Adds row nCount of m_dvtemp to grd0, then replaces the RecurForBooking rows for that booking
    ''' number with one row built from RecurBookStanding. m_dvtemp is passed ByVal, so reusing it
    ''' below for the query result does not change the caller's view.
    ''' </summary>
    Private Sub R_ShowRecord(ByVal m_dvtemp As DataView, ByVal nCount As Integer)
        ' A SortedList indexed by Item(key), so Acols.Item(0) returns the value stored under key
        ' 0; keys 0 to 5 are the six text cells of the grid row.
        Dim Acols As New System.Collections.SortedList
        Dim arrDecl() As Object
        Dim bChecked As Boolean
        Dim sBookNr As String
        Dim sSelect As String
        Dim dbAmount As Double, dbFCAmount As Double
        Dim nCol As Short
        Dim dvTemp As New DataView
        Dim CreateField As quanoNex.CreateutField
        Dim pSqlFld As quanoNex.CreateutField

        Try
            CreateField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            sBookNr = ""

            With m_dvtemp.Item(nCount)
                Acols.Add(0, Format(.Item("BkgEntryDate"), globalvars.g_sDateFormat))
                Acols.Add(1, Format(.Item("BkgDebit").ToString, "{0}"))
                Acols.Add(2, Format(.Item("BkgCredit").ToString, "{0}"))
                Acols.Add(3, Format(.Item("BkgText").ToString, "{0}"))
                ' The amount goes through GetValue before formatting, so an empty BkgAmount is
                ' shown in company-currency form instead of as blank text.
                Acols.Add(4, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(.Item("BkgAmount").ToString, False), globalvars.g_sCompanyCurrency))
                Acols.Add(5, Format(.Item("Nr").ToString, "{0}"))
                bChecked = True

                sBookNr = Format(.Item("Nr").ToString, "{0}")
                ' Seven slots, 0 to 6, matching the seven columns set up in R_LoadGridNames; slot
                ' 6 is the Include cell, which is always True for a row added here.
                ReDim arrDecl(6)
                arrDecl(0) = Acols.Item(0).ToString
                arrDecl(1) = Acols.Item(1).ToString
                arrDecl(2) = Acols.Item(2).ToString
                arrDecl(3) = Acols.Item(3).ToString
                arrDecl(4) = Acols.Item(4).ToString
                arrDecl(5) = Acols.Item(5).ToString
                arrDecl(6) = bChecked
                nCol = grd0.Rows.Add(arrDecl)

                Acols.Clear()
            End With

            pSqlFld = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            ' strBooking holds the string form of True and is not changed afterwards, so the test
            ' in the delete branch holds and the row is inserted again after the delete.
            Dim strBooking As String = CType(True, String)

            ' Both branches fetch the existing RecurForBooking rows for this booking; they differ
            ' only by the trailing semicolon for database type 1. The row count decides below
            ' between a plain insert and a delete followed by an insert.
            If g_nDatabaseType = 1 Then
                sSelect = "Select * From RecurForBooking"
                sSelect = sSelect & " where ((RecurForBooking.BookingNr = " & sBookNr & ")); "
                m_dvtemp = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
            Else
                sSelect = "Select * From RecurForBooking"
                sSelect = sSelect & " where ((RecurForBooking.BookingNr = " & sBookNr & ")) "
                m_dvtemp = BLLDF.ExecuteDataTable(1, sSelect).DefaultView
            End If

            ' The RecurBookStanding row with the same Nr is the source of every value written to
            ' RecurForBooking.
            sSelect = "Select RecurBookStanding.* From RecurBookStanding"
            sSelect = sSelect & " where ((RecurBookStanding.Nr =" & sBookNr & ")) "
            dvTemp = BLLDF.ExecuteDataTable(1, sSelect).DefaultView

            ' When no standing row matches, no fields are set in pSqlFld before the insert below.
            If dvTemp.Count <> 0 Then
                With dvTemp.Item(0)
                    pSqlFld.SetSQLFields("BookingNr", Format(.Item("Nr").ToString, "{0}"), 0)
                    pSqlFld.SetSQLFields("BkgDebit", Format(.Item("BkgDebit").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgCredit", Format(.Item("BkgCredit").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgEntryDate", Format(.Item("BkgEntryDate"), globalvars.g_sDateFormat), 2)
                    ' BkgAmount is read through GetValue, as for the grid above, so an empty one
                    ' is written as 0.
                    dbAmount = g_DataFunctions.GetValue(.Item("BkgAmount").ToString, False)
                    pSqlFld.SetSQLFields("BkgText", Format(.Item("BkgText").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgAmount", CType(dbAmount, String), 0)
                    pSqlFld.SetSQLFields("BkgCCDebit", Format(.Item("BkgCCDebit").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgCCCredit", Format(.Item("BkgCCCredit").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgCODebit", Format(.Item("BkgCODebit").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgCOCredit", Format(.Item("BkgCOCredit").ToString, "{0}"), 1)
                    ' An empty BkgFCAmount cannot be converted to Double, so it is stored as 0.
                    If Format(.Item("BkgFCAmount").ToString, "{0}") = "" Then
                        dbFCAmount = 0.0
                    Else
                        ' A non-numeric BkgFCAmount fails the implicit conversion to Double; the
                        ' exception reaches the Catch, which shows its message and skips the
                        ' insert and Show_cmd8.
                        dbFCAmount = Format(.Item("BkgFCAmount").ToString, "{0}")
                    End If
                    pSqlFld.SetSQLFields("BkgVatBase", Format(.Item("BkgVatBase").ToString, "{0}"), 0)
                    pSqlFld.SetSQLFields("BkgVatCode", Format(.Item("BkgVatCode").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgExchRate", Format(.Item("BkgExchRate").ToString, "{0}"), 0)
                    pSqlFld.SetSQLFields("BkgFCAmount", CType(dbFCAmount, String), 0)
                    pSqlFld.SetSQLFields("BkgFCCode", Format(.Item("BkgFCCode").ToString, "{0}"), 1)
                    pSqlFld.SetSQLFields("BkgVatPercent", Format(.Item("BkgVatPercent").ToString, "{0}"), 0)
                End With
            End If

            ' No existing row means a plain insert; otherwise the old rows are deleted first, so a
            ' successful run leaves one RecurForBooking row per BookingNr.
            If m_dvtemp.Count = 0 Then
                arrField = Nothing
                arrField = pSqlFld.GetSQLFields

                BLLDF.AddData(1, arrField, "RecurForBooking")
            Else
                'delete 
                If g_nDatabaseType = 0 Then
                    ' Database type 0 uses the "DELETE Table.* FROM" form; every other type uses
                    ' plain "DELETE FROM" with the same WHERE clause.
                    sSelect = "DELETE RecurForBooking.* FROM RecurForBooking "
                    sSelect = sSelect & "WHERE ((RecurForBooking.BookingNr) = " & sBookNr & ")"
                Else
                    sSelect = "DELETE FROM RecurForBooking "
                    sSelect = sSelect & "WHERE ((RecurForBooking.BookingNr) = " & sBookNr & ")"
                End If

                ' The delete must run before the insert, or the booking would end up with both the
                ' old and the new rows.
                BLLDF.ExecuteSQL(1, sSelect)

                If strBooking = CType(True, String) Then
                    arrField = Nothing
                    arrField = pSqlFld.GetSQLFields

                    BLLDF.AddData(1, arrField, "RecurForBooking")
                Else
                    'do nothing, booking has not been changed
                End If
            End If

            dbFCAmount = 0.0

            ' Reached only when every query above succeeded; any exception jumps past it.
            Show_cmd8()

        Catch ex As Exception
            ' Any failure, including a database error, is only reported here; the grid row added
            ' at the start stays in grd0.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#End Region

#Region " Grid's Proceedings "
    ''' <summary>
    ''' Fills arrGrdCol with seven column descriptors, indices 0 to 6, in the same order
    ''' R_ShowRecord fills its row array. Setting it to Nothing first makes the first ReDim Preserve
    ''' start from a single element, and each later ReDim Preserve grows it by one while keeping
    ''' earlier entries. Exceptions are swallowed, so a failure part way leaves a shorter array.
    ''' </summary>
    Private Sub R_LoadGridNames()
        Try

            arrGrdCol = Nothing
            Dim I As Integer = 0
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Date"
            arrGrdCol(I).ColumnDatafield = "Date"
            arrGrdCol(I).ColumnWidth = 100
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Debit-Acct"
            arrGrdCol(I).ColumnDatafield = "DebitAcct"
            arrGrdCol(I).ColumnWidth = 100
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Credit-Acct"
            arrGrdCol(I).ColumnDatafield = "CreditAcct"
            arrGrdCol(I).ColumnWidth = 100
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Booking Text"

            arrGrdCol(I).ColumnDatafield = "BookingText"
            ' Booking Text gets the widest column; Amount below is the only right-aligned one.
            arrGrdCol(I).ColumnWidth = 250
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Amount"
            arrGrdCol(I).ColumnDatafield = "Amount"
            arrGrdCol(I).ColumnWidth = 100
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleRight
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Nr"
            arrGrdCol(I).ColumnDatafield = "Nr"
            arrGrdCol(I).ColumnWidth = 80
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Include"
            arrGrdCol(I).ColumnDatafield = "Include"
            arrGrdCol(I).ColumnWidth = 80
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Save - Validate Data "

    ''' <summary>
    ''' Saves only after R_ValidateData returns True; a failed check leaves the form as it is with
    ''' focus on the bad field.
    ''' </summary>
    Private Sub R_SaveData()
        Try
            If R_ValidateData() Then
                R_SaveData1()
                txtR0.Focus()

                ' Tag "1" is the add path, which passes "-2" to ExitOpenForms and re-enables pnl3;
                ' otherwise the current sRecord is passed and grd1 is re-enabled.
                If lblOption.Tag = "1" Then 'Add
                    bFlag = g_DataEx.ExitOpenForms("RECBOOKING", "-2", "")
                    R_ClearForm2()
                    pnl3.Enabled = True
                    txtR0.Focus()
                Else
                    bFlag = g_DataEx.ExitOpenForms("RECBOOKING", sRecord, "")
                    R_ClearForm2()
                    grd1.Enabled = True
                    txtR0.Focus()
                End If

                ' Runs after the form is cleared, so the reload sees the saved data.
                R_Set2Grid()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the table and selects row nRowR with its second cell. When txtR2 is empty the row is
    ''' RowCount - 2, e.g. a grid with 10 rows selects index 8; otherwise nRowR keeps its earlier
    ''' value.
    ''' </summary>
    Private Sub R_Set2Grid()

        Try
            R_LoadTable()

            If txtR2.Text = "" Then
                nRowR = grd1.RowCount - 2
            End If

            ' An index outside the grid raises an exception that is swallowed, leaving no row
            ' selected.
            grd1.Rows(nRowR).Selected = True
            grd1.Rows(nRowR).Cells(1).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The result defaults to False, so each Exit Function, and any exception, reports failure;
    ''' True is set only after every check has passed.
    ''' </summary>
    Private Function R_ValidateData() As Boolean

        Try
            If Not R_ValidateAcctNo(0) Then Exit Function
            If Not R_ValidateAcctNo(1) Then Exit Function
            ' Boxes 9 and 11 are checked as cost centres and 10 and 12 as cost objects, each with
            ' bWhat True so the "-1" test in those checks is active.
            If Not R_ValidateCC(9, True) Then Exit Function
            If Not R_ValidateCO(10, True) Then Exit Function
            If Not R_ValidateCC(11, True) Then Exit Function
            If Not R_ValidateCO(12, True) Then Exit Function

            If Not R_ValidateAmount() Then Exit Function
            If Not R_ValidatePeriodicity() Then Exit Function
            ' The locked-until check is skipped when either account box holds "DIV"; with Option
            ' Compare Text, "div" also skips it.
            If txtR0.Text <> "DIV" And txtR1.Text <> "DIV" Then
                If Not ValidateLockedUntil(2) Then Exit Function
            End If
            If Not R_ValidateMask() Then Exit Function

            ' The end date in msk3 is checked only when opt1 is selected; R_ValidateMask2 runs
            ' last so CDate receives two values already known to be dates.
            If opt1.Checked Then
                If Not R_ValidateMask1() Then Exit Function
                If Not R_ValidateMask2() Then Exit Function
            End If

            If globalVarsGL.bFCFlag Then
                If Not CheckFCCode_ALL() Then Exit Function
            End If

            R_ValidateData = True

        Catch ex As Exception

        End Try
    End Function

    Private Function R_ValidateMask2() As Boolean

        Try
            Dim dDate As Date, dDate1 As Date
            Dim sMsg As String

            sMsg = g_Messages.ShowMessage(5)

            dDate = CDate(msk2.Text)
            dDate1 = CDate(msk3.Text)
            ' Equal dates pass; e.g. a start and end on the same day leave dDate1 < dDate False
            ' and the check returns True.
            If dDate1 < dDate Then  ' first date > second date
                Beep()
                MsgBox(g_Messages.ShowMessage(502), MsgBoxStyle.Information, Me.Text)
                msk3.Focus() : Exit Function
            End If

            R_ValidateMask2 = True

        Catch ex As Exception

        End Try
    End Function

    Private Function R_ValidateMask1() As Boolean

        Try
            Dim sMsg As String

            sMsg = g_Messages.ShowMessage(5)

            ' A box whose text equals lblBlankMask.Text counts as empty; any other text must also
            ' pass IsDate.
            If msk3.Text = lblBlankMask.Text Or Not IsDate(msk3.Text) Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                msk3.Focus() : Exit Function
            End If

            R_ValidateMask1 = True

        Catch ex As Exception

        End Try
    End Function

    Private Function R_ValidateMask() As Boolean

        Try
            Dim sMsg As String

            sMsg = g_Messages.ShowMessage(5)

            If msk2.Text = lblBlankMask.Text Or Not IsDate(msk2.Text) Then
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Exclamation, Me.Text)
                msk2.Focus() : Exit Function
            End If

            R_ValidateMask = True

        Catch ex As Exception
        End Try
    End Function

    Private Function R_ValidatePeriodicity() As Boolean

        Try
            Dim bCheck As Boolean

            ' SelectedIndex is -1 when no item is chosen, so any selection passes.
            bCheck = cbo3.SelectedIndex < 0
            If bCheck Then
                Beep()
                MsgBox(g_Messages.ShowMessage(508), MsgBoxStyle.Exclamation, Me.Text)
                ' Focus is moved only when the combo is enabled; a disabled combo still fails the
                ' check.
                If cbo3.Enabled Then
                    cbo3.Focus()
                End If
                Exit Function
            End If

            R_ValidatePeriodicity = True

        Catch ex As Exception

        End Try
    End Function

    Private Function R_ValidateAmount() As Boolean

        Try
            Dim bCheck As Boolean

            ' The non-zero amount rule applies only when both bVATFlag and bFCFlag are off; with
            ' either flag on, any amount, zero included, passes.
            If bVATFlag = False And globalVarsGL.bFCFlag = False Then
                bCheck = g_DataFunctions.GetValue(txtR5.Text.ToString, False) = 0
                If bCheck Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(501), MsgBoxStyle.Exclamation, Me.Text)
                    If txtR5.Enabled Then
                        txtR5.Focus()
                    End If
                    Exit Function
                End If
            End If

            R_ValidateAmount = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Checks cost-object box nWhatText (10 or 12). A non-empty code must exist in Chart of
    ''' Accounts with Category 4 and Kind 4; an unknown or wrong code shows message 393, makes the
    ''' box editable and focuses it.
    ''' </summary>
    Private Function R_ValidateCO(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean
        Dim bCheck As Boolean, bCheck1 As Boolean
        Dim dv As DataView = Nothing
        Dim nCat, nKind As Short
        Dim sText As String, sCO As String, sCO1 As String
        Dim Count As Boolean

        Try
            ' Any value other than 10 reads txtR12.
            If nWhatText = 10 Then
                sCO = Trim(txtR10.Text)
            Else
                sCO = Trim(txtR12.Text)
            End If
            If bWhat Then
                ' bCheck1 only decides the result when the box text is empty; a found account
                ' overwrites it with its Locked value.
                bCheck1 = (sCO = "-1")
            Else
                bCheck1 = False
            End If

            ' The box is looked up in pnl3 by name, e.g. 12 gives "txtR12"; a name not found there
            ' raises an exception, and the check returns False without a message.
            sCO1 = Trim(CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Text)
            If F.Length(sCO1) > 0 Then
                Count = FindADORecord(0, 1, dv, "Chart of Accounts", "Code", "::" & sCO1, "", False)
                If dv.Count > 0 Then
                    nCat = F.GVal(Format(dv.Item(0)("Category").ToString, "{0}"))
                    nKind = F.GVal(Format(dv.Item(0)("Kind").ToString, "{0}"))
                    bCheck1 = CType(dv.Item(0)("Locked"), Boolean)
                    ' Both values must be 4; e.g. Category 4 with Kind 3 makes bCheck True and
                    ' rejects the code. The Locked value read above does not enter this test.
                    bCheck = (nCat <> 4 Or nKind <> 4)
                    If bCheck Then
                        sText = g_Messages.ShowMessage(393)
                        Beep()
                        MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                        ' A read-only box is made editable so the user can correct the rejected
                        ' code after focus moves to it.
                        If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                        CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                    End If
                Else
                    ' No matching account is rejected with the same message as a wrong category or
                    ' kind.
                    sText = g_Messages.ShowMessage(393)

                    Beep()
                    MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                    CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                End If
            Else
                If bCheck1 Then
                    sText = g_Messages.ShowMessage(393)
                    Beep()
                    MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                    CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                End If
            End If

            R_ValidateCO = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same flow as R_ValidateCO for cost-centre boxes 9 and 11, with message 392, but a found
    ''' account must have Category 3, Kind 4 and Locked set.
    ''' </summary>
    Private Function R_ValidateCC(ByVal nWhatText As Integer, ByVal bWhat As Boolean) As Boolean
        Dim bCheck As Boolean, bCheck1 As Boolean
        Dim dv As DataView = Nothing
        Dim nCat, nKind As Short
        Dim sText As String, sCC As String, sCC1 As String
        Dim Count As Boolean

        Try
            If nWhatText = 9 Then
                sCC = Trim(txtR9.Text)
            Else
                sCC = Trim(txtR11.Text)
            End If
            If bWhat Then
                bCheck1 = (sCC = "-1")
            Else
                bCheck1 = False
            End If

            sCC1 = Trim(CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Text)
            If F.Length(sCC1) > 0 Then
                Count = FindADORecord(0, 1, dv, "Chart of Accounts", "Code", "::" & sCC1, "", False)
                If dv.Count > 0 Then
                    nCat = F.GVal(Format(dv.Item(0)("Category").ToString, "{0}"))
                    nKind = F.GVal(Format(dv.Item(0)("Kind").ToString, "{0}"))
                    bCheck1 = CType(dv.Item(0)("Locked"), Boolean)
                    ' Any failing part rejects; e.g. Category 3, Kind 4 and Locked False give Not
                    ' bCheck1 True, so the code is refused.
                    bCheck = (nCat <> 3 Or nKind <> 4 Or Not bCheck1)
                    If bCheck Then
                        sText = g_Messages.ShowMessage(392)
                        Beep()
                        MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                        If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                        CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                    End If
                Else
                    sText = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                    CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                End If
            Else
                If bCheck1 Then
                    sText = g_Messages.ShowMessage(392)
                    Beep()
                    MsgBox(sText, MsgBoxStyle.OkOnly, Me.Text)
                    If CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly Then CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly = Not CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).ReadOnly
                    CType(Me.pnl3.Controls.Item("txtR" & nWhatText.ToString), System.Windows.Forms.TextBox).Focus() : Exit Function
                End If
            End If

            R_ValidateCC = True
        Catch ex As Exception

        End Try
    End Function


#End Region

End Class
