' Handles the single-booking form's toolbar buttons, grid keys, VAT-rate changes and menu items.
' The toolbar handler can start a new entry, delete the current entry, reset the grid's column
' layout, print, or load a standing order into grid rows. That last action first shows
' frmBookStanding, then builds one 16-column row per record and closes this form. The form-level
' bBusy flag blocks re-entry into the toolbar handler, and the grid helpers rebuild headers and
' widths from arrGrdCol. Option Compare Text makes every string comparison in this file ignore
' case, including the empty-header check when columns are initialised.
Option Compare Text

#Region "Imports"
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
#End Region

Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    ' ************************************************************
    '       Controls
    ' ************************************************************

    ' ************************************************************************************
    '           Global Variables
    ' ************************************************************************************

    ' ************************************************************
    '       Screen Properties
    ' ************************************************************

    ' ************************************************************************************
    '           Toolbar actions
    ' ************************************************************************************
    Private Sub tsb_Click(sender As Object, e As EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click
        ' The value taken from the sender's name picks the case below. Cases 0 to 4 line up with
        ' btn0 to btn4.
        Dim nIndex As Short = F.GVal(sender.name)
        Dim rowsSBook As DataView = New DataView
        Dim SBookSortedList As SortedList = New SortedList
        Dim colKeys As String
        Dim drvolde As DataRowView
        Dim le As Boolean
        Dim sBkgDC As String
        Dim ll As Short
        Dim nRow As Short
        Dim cGridAmount As Double
        Dim nLine As Short
        Dim lq As Boolean
        Dim cDebitSingle As Double
        Dim lx As Boolean
        Dim sFunctionCode As String
        Dim arrData() As String

        Try
            ' A click that arrives while an earlier one is still being handled is dropped. The
            ' cursor is left unchanged in that case.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            'Actions to be performed:

            'New,
            'Save,
            'Reset grid widths,
            'Print,
            'Load standing order

            '-------------------------------------------------------------------------
            Select Case nIndex
                Case 0
                    sFunctionCode = "7.11.01.000" ' GL Single Booking: New
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionCode, -1, -1) Then
                        grd_DoubleClick(grd, Nothing)
                    End If
                    ' New and Save are enabled only while the grid holds at least one row. This
                    ' runs whether or not the access check passed.
                    btn0.Enabled = grd.RowCount > 0
                    btn1.Enabled = grd.RowCount > 0
                Case 1
                    sFunctionCode = "7.11.01.000" ' GL Single Booking: New
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionCode, 0, 0) Then
                        ' bBusy is lowered only for the call to cmd_Click and raised again
                        ' afterwards. The flag stays set until the end of this handler.
                        bBusy = False
                        cmd_Click(cmd3, e)
                        bBusy = True
                    End If
                    btn0.Enabled = grd.RowCount > 0
                    btn1.Enabled = grd.RowCount > 0
                Case 2
                    ' Saved widths are cleared first, then headers and widths are reapplied from
                    ' arrGrdCol. The grid shows the default layout at once.
                    EraseGridWidths(Name, 0)
                    grd_InitColumnProps()
                Case 3
                    PrintItem(True)
                Case 4
                    sFunctionCode = "7.82.01.001" ' GL Standing Order: New
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionCode, -1, 0) Then
                        ' The standing-order dialog is modal. rowsSBook is read only after it
                        ' closes and the form instance has been disposed.
                        My.Forms.frmBookStanding.lblForm.Text = "1"
                        My.Forms.frmBookStanding.ShowDialog()
                        My.Forms.frmBookStanding.Dispose()

                        ' rowsSBook is filled from RecurSingle. Each row becomes one grid line,
                        ' with values stored under keys 0 to 15 of SBookSortedList and then copied
                        ' into arrData.
                        le = FindADORecord(0, 1, rowsSBook, "RecurSingle", "", "", "", False)
                        sBkgDC = ""
                        If rowsSBook.Count > 0 Then
                            drvolde = rowsSBook.Item(0)
                            For ll = 0 To rowsSBook.Count - 1
                                drvolde = rowsSBook.Item(ll)
                                ' If the current entry has a VAT code, the single side is taken from the first entry:
                                If F.Length(Format$(rowsSBook.Item(ll).Item("BkgVATCode").ToString, "{0}")) > 0 Then

                                    'Single DC is DEBIT
                                    cGridAmount = g_DataFunctions.GetValue(rowsSBook.Item(0).Item("BkgAmountDebit").ToString)
                                    ' The side of the single booking depends only on row 0. For
                                    ' example, if row 0 has a debit of 100, then lq is True and
                                    ' sBkgDC is "S". If row 0's debit is 0, then sBkgDC is "H".
                                    lq = cGridAmount <> 0

                                    ' cDebitSingle also comes from row 0 and is changed only on
                                    ' VAT rows. Every row writes it to column 14, so a non-VAT row
                                    ' reached before any VAT row writes 0.
                                    cDebitSingle = g_DataFunctions.GetValue(rowsSBook.Item(0).Item("BkgFCAmount").ToString)

                                    If lq Then
                                        sBkgDC = "S"
                                    Else
                                        ' Credit
                                        sBkgDC = "H"
                                    End If
                                    ' nLine 3 marks a VAT row and nLine 1 a plain row. Later steps
                                    ' use it to choose between VAT columns and running VAT totals.
                                    nLine = 3
                                Else
                                    nLine = 1
                                    lq = False
                                End If

                                SBookSortedList.Add(0, Format$(drvolde.Item("BkgAcctNum").ToString, "{0}"))
                                SBookSortedList.Add(1, Format$(drvolde.Item("BkgText").ToString, "{0}"))
                                ' sBkgDC is not reset per row, so a row without a VAT code keeps
                                ' the value set by the last VAT row. lq is cleared on such a row,
                                ' so only a VAT row with lq True is placed on the debit side even
                                ' when its own debit is zero.
                                If ((g_DataFunctions.GetValue(drvolde.Item("BkgAmountDebit").ToString) <> 0) Or lq) Then
                                    ' On a VAT row, sBkgDC has just been set to "S" or "H". So lx
                                    ' is False and the debit column gets 0.
                                    If nLine = 3 Then
                                        lx = F.Length(sBkgDC) = 0
                                        If lx Then
                                            cGridAmount = g_DataFunctions.GetValue(drvolde.Item("BkgAmountDebit").ToString) + g_DataFunctions.GetValue(drvolde.Item("BkgVATBase").ToString)
                                        Else
                                            cGridAmount = 0
                                        End If
                                    Else
                                        ' A plain debit row adds its BkgVATBase to the running
                                        ' debit VAT total, which is shown in Label18. The total
                                        ' carries over from earlier rows and earlier loads.
                                        m_uvSBook.DebitVAT += g_DataFunctions.GetValue(drvolde.Item("BkgVATBase").ToString)
                                        Label18.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.DebitVAT, globalvars.g_sCompanyCurrency)
                                        cGridAmount = g_DataFunctions.GetValue(drvolde.Item("BkgAmountDebit").ToString)
                                    End If
                                    SBookSortedList.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(cGridAmount, globalvars.g_sCompanyCurrency))
                                    SBookSortedList.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                                Else
                                    ' This mirrors the debit branch for credit rows. A VAT row
                                    ' gets 0, and a plain row adds its VAT base to CreditVAT,
                                    ' which is shown in Label19.
                                    If nLine = 3 Then
                                        If F.Length(sBkgDC) <> 0 Then
                                            cGridAmount = 0
                                        Else
                                            cGridAmount = g_DataFunctions.GetValue(drvolde.Item("BkgAmountCredit").ToString) + g_DataFunctions.GetValue(drvolde.Item("BkgVATBase").ToString)
                                        End If
                                    Else
                                        m_uvSBook.CreditVAT += g_DataFunctions.GetValue(drvolde.Item("BkgVATBase").ToString)
                                        Label19.Text = g_DataFunctionsDB.ReturnFormattedNum4(m_uvSBook.CreditVAT, globalvars.g_sCompanyCurrency)
                                        cGridAmount = g_DataFunctions.GetValue(drvolde.Item("BkgAmountCredit").ToString)
                                    End If
                                    SBookSortedList.Add(2, g_DataFunctionsDB.ReturnFormattedNum4(0, globalvars.g_sCompanyCurrency))
                                    SBookSortedList.Add(3, g_DataFunctionsDB.ReturnFormattedNum4(cGridAmount, globalvars.g_sCompanyCurrency))
                                End If

                                If F.Length(Format$(drvolde.Item("BkgFCCode").ToString, "{0}")) > 0 Then
                                    SBookSortedList.Add(4, Format$(drvolde.Item("BkgFCCode").ToString, "{0}"))
                                    colKeys = Format$(drvolde.Item("BkgFCCode").ToString, "{0}")
                                    ' The exchange rate gets four decimals and no digit grouping.
                                    ' For example, 1234.5 becomes "1234.5000".
                                    SBookSortedList.Add(5, FormatNumber(drvolde.Item("BkgExchRate"), 4, TriState.UseDefault, TriState.UseDefault, TriState.False))
                                    If ((g_DataFunctions.GetValue(drvolde.Item("BkgAmountDebit").ToString) <> 0) Or lq) Then
                                        ' Only a plain debit row keeps the sign of its foreign
                                        ' amount. Every other row shows the absolute value, so -50
                                        ' is shown as 50.
                                        If nLine = 3 Then
                                            If g_DataFunctions.GetValue(CStr(drvolde.Item("BkgFCAmount"))) < 0 Then
                                                SBookSortedList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(drvolde.Item("BkgFCAmount") * -1), colKeys))
                                            Else
                                                SBookSortedList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(drvolde.Item("BkgFCAmount")), colKeys))
                                            End If
                                        Else
                                            SBookSortedList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(drvolde.Item("BkgFCAmount")), colKeys))
                                        End If
                                    Else
                                        If g_DataFunctions.GetValue(CStr(drvolde.Item("BkgFCAmount"))) < 0 Then
                                            SBookSortedList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(drvolde.Item("BkgFCAmount") * -1), colKeys))
                                        Else
                                            SBookSortedList.Add(6, g_DataFunctionsDB.ReturnFormattedNum4(CDbl(drvolde.Item("BkgFCAmount")), colKeys))
                                        End If
                                    End If

                                Else
                                    ' A row with no foreign currency still fills keys 4 to 6. That
                                    ' way each of the 16 keys exists when arrData is built.
                                    SBookSortedList.Add(4, "")
                                    SBookSortedList.Add(5, "")
                                    SBookSortedList.Add(6, "")
                                End If

                                If nLine = 3 Then
                                    SBookSortedList.Add(7, Format$(drvolde.Item("BkgVATCode").ToString, "{0}"))
                                    SBookSortedList.Add(8, g_DataFunctionsDB.ReturnFormattedNum4(g_DataFunctions.GetValue(Format$(drvolde.Item("BkgVATBase").ToString, "{0}")), globalvars.g_sCompanyCurrency))
                                    SBookSortedList.Add(9, Format$(drvolde.Item("BkgCC").ToString, "{0}"))
                                    SBookSortedList.Add(10, Format$(drvolde.Item("BkgCo").ToString, "{0}"))
                                    ' Column 11 holds the VAT account found for the row's VAT
                                    ' code. Plain rows leave VAT columns 7, 8, 11 and 12 empty but
                                    ' keep the cost-centre and company values.
                                    SBookSortedList.Add(11, GetVATAcct(Format$(drvolde.Item("BkgVATCode").ToString, "{0}")))
                                    SBookSortedList.Add(12, Format$(drvolde.Item("BkgVATPercent").ToString, "{0}"))
                                Else
                                    SBookSortedList.Add(7, "")
                                    SBookSortedList.Add(8, "")
                                    SBookSortedList.Add(9, Format$(drvolde.Item("BkgCC").ToString, "{0}"))
                                    SBookSortedList.Add(10, Format$(drvolde.Item("BkgCo").ToString, "{0}"))
                                    SBookSortedList.Add(11, "")
                                    SBookSortedList.Add(12, "")
                                End If

                                SBookSortedList.Add(13, sBkgDC)
                                SBookSortedList.Add(14, g_DataFunctionsDB.ReturnFormattedNum4(cDebitSingle, globalvars.g_sCompanyCurrency))
                                ' Column 15 gets the literal text "NULL", not an empty cell.
                                SBookSortedList.Add(15, "NULL")

                                arrData = {
                                    SBookSortedList.Item(0).ToString, SBookSortedList.Item(1).ToString, SBookSortedList.Item(2).ToString,
                                    SBookSortedList.Item(3).ToString, SBookSortedList.Item(4).ToString, SBookSortedList.Item(5).ToString,
                                    SBookSortedList.Item(6).ToString, SBookSortedList.Item(7).ToString, SBookSortedList.Item(8).ToString,
                                    SBookSortedList.Item(9).ToString, SBookSortedList.Item(10).ToString, SBookSortedList.Item(11).ToString,
                                    SBookSortedList.Item(12).ToString, SBookSortedList.Item(13).ToString, SBookSortedList.Item(14).ToString,
                                    SBookSortedList.Item(15).ToString
                                }

                                ' arrData's order sets the grid's column order. Its 16 entries
                                ' must match the grid's columns in count and order.
                                nRow = grd.Rows.Add(arrData)

                                ' SortedList.Add throws on a key that already exists. Without this
                                ' Clear, the second row would fail, and the loop would be
                                ' abandoned through the Catch below.
                                SBookSortedList.Clear()

                                bBlankRowPresent = False
                            Next
                            drvolde = Nothing
                            ' The form closes only when at least one standing-order row was
                            ' loaded.
                            Me.Close()
                        End If

                        ' The company's temporary tables, with suffix "7", are deleted whenever
                        ' the access check passed, even if no rows were found.
                        g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
                    End If
            End Select
            '-----------------------------------------------------------------------

            Me.Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            ' Any exception ends the action silently. The cursor and bBusy are reset here so that
            ' later clicks still run.
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub
    ' ************************************************************************************
    '           PrintItem - Print the selected form
    ' ************************************************************************************
    Private Sub PrintItem(ByVal bPreview As Boolean)
        Try
            ' Case 3 passes True. Any exception from ShowSingleBooking is swallowed here.
            Call ShowSingleBooking(bPreview)
            Exit Sub

        Catch ex As Exception
        Finally
        End Try

    End Sub
    ' ************************************************************************************
    '       Set Grid Column Properties
    '       Setting grid properties
    ' ************************************************************************************
    Private Sub grd_InitColumnProps()
        Dim i As Short
        Dim cColValue As String

        Try
            'Init Grid Names
            Call LoadGridNames()
            Call LoadGridNames()

            ' Header text comes from the language profile file, under the form's name with keys
            ' grd_col0, grd_col1 and so on. An empty entry falls back to arrGrdCol's column name.
            ' Widths always come from arrGrdCol.
            For i = 0 To UBound(arrGrdCol)
                ' The loop runs to UBound(arrGrdCol), so the grid must have at least that many
                ' columns. Otherwise the Catch stops the loop, and the columns not yet reached
                ' keep their old settings.
                cColValue = profile.ReadProfileString(Me.Name, "grd_col" & i, globalVarsGL.g_sGLFrmLngFile)
                If cColValue = "" Then cColValue = arrGrdCol(i).ColumnName
                grd.Columns(i).HeaderText = cColValue
                grd.Columns(i).Width = arrGrdCol(i).ColumnWidth
            Next

        Catch ex As Exception

        End Try

    End Sub
    ' ************************************************************************************
    '       Erase the Grid column widths
    ' ************************************************************************************
    Public Sub EraseGridWidths(ByVal sForm As String, ByVal nGrid As Integer)
        Dim cKeyValue As String
        Dim cSection As String

        Try
            'Preparation of the List Value
            cKeyValue = Space(256)
            cKeyValue = ""

            ' Str puts a leading space before a positive number. For example, Str(0) gives " 0",
            ' and Trim turns it into "0", so the key becomes "frmSingleBooking0".
            cSection = Trim(sForm) & Trim(Str(nGrid))
            ' An empty value is written under the "Grids" section. It replaces any widths saved
            ' for this form and grid.
            profile.SaveProfileString("Grids", cSection, cKeyValue, profile.INIFilename)

        Catch ex As Exception

        End Try
    End Sub
    ' ************************************************************************************
    '       Manipulate Grid Data
    '
    ' ************************************************************************************
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Dim sFunctionCode As String

        Try
            Me.Cursor = Cursors.WaitCursor
            sFunctionCode = "7.11.01.000" 'GL Single Booking: New
            ' Delete and Enter are ignored without this access right. Because Exit Sub is inside
            ' the Try, Finally still restores the cursor.
            If Not g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionCode, 0, 0) Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                ' Delete uses the same path as toolbar button 1, which calls cmd_Click with cmd3.
                cmd_Click(cmd3, e)
            ElseIf e.KeyCode = Keys.Enter Then
                grd_DoubleClick(grd, e)
                ' After the row is opened, and when the current row is not the last one, focus
                ' moves to the first column of the row above the current row.
                If grd.CurrentRow.Index < grd.RowCount - 1 Then
                    grd.CurrentCell = grd.Item(0, grd.CurrentRow.Index - 1)
                End If
            End If

            Exit Sub
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ' ************************************************************************************
    '       Recalculate the VAT entries when the VAT rate changes
    '
    ' ************************************************************************************
    Private Sub cboVAT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVAT.TextChanged
        Dim cVATRate As String

        Try
            'Declarations and Initialization
            cVATRate = cboVAT.Text
            ' The rate is stored as a fraction. For example, "19" gives 0.19 in lblVAT1.
            lblVAT1.Text = g_DataFunctions.GetValue(cVATRate) / 100
            lblAmounts.Text = g_DataFunctions.GetValue(txt2.Text)
            ' The amount comes from txt2, and from txt3 when txt2 gives zero.
            If F.GVal(lblAmounts.Text) = 0 Then lblAmounts.Text = g_DataFunctions.GetValue(txt3.Text)
            ' The Tag is set to 0 before CalculateVATEntries(1) runs. txt6 therefore shows 0.00
            ' unless that call stores a result there.
            lblAmounts.Tag = 0
            Call CalculateVATEntries(1)
            ' The "Standard" format gives two decimals with digit grouping. For example, 1234.5 is
            ' shown as "1,234.50".
            txt6.Text = Format$(g_DataFunctions.GetValue(lblAmounts.Tag), "Standard")

            Exit Sub
        Catch ex As Exception

        End Try

    End Sub
    ' ************************************************************************************
    '           Menu Options for RB1
    '
    ' ************************************************************************************
    Private Sub mnu1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu1_0.Click, mnu1_1.Click
        Dim nIndex As Short = F.GVal(sender.name)

        Try
            ' Cases 10 and 11 match mnu1_0 and mnu1_1. Each case only flips its own item's Checked
            ' state.
            Select Case nIndex
                Case 10
                    If mnu1_0.Checked Then
                        mnu1_0.Checked = False
                    Else
                        mnu1_0.Checked = True
                    End If
                Case 11
                    If mnu1_1.Checked Then
                        mnu1_1.Checked = False
                    Else
                        mnu1_1.Checked = True
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ' ************************************************************************************
    '           Menu Options for RB2
    '           Refresh the data
    ' ************************************************************************************
    Private Sub mnu2_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_0.Click
        Try
            ' bRestoreGrid is raised before ShowData, so the refresh runs with that flag set. Any
            ' exception from the refresh is swallowed.
            bRestoreGrid = True
            ShowData()
        Catch ex As Exception
        End Try
    End Sub

End Class
