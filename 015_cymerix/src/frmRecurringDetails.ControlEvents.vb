' Handles control events of a form that edits posting entries with dates, debit and credit
' accounts, VAT and foreign currency. The handlers turn user actions into calls on the form's own
' routines GetExchRate, CheckFCCode, CheckAcct1, GetVATAmount and CalculateVATEntries, and enable
' cmd6 whenever something is edited. The shared flag bSelect links msk_Click to msk_Leave, so a
' click selects the whole box only once per visit. Shared handlers choose a branch from the value
' F.GVal returns for the sender's name. Every handler catches and discards any exception, so a
' failure stops that handler where it was.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports landeTia.Sales
Imports priveNor.AP
Imports zalnoRex.GL
Imports zenraRo.AR
Imports zalnoRex.GL.GLTransaction
Imports melraNo.innGlobal
Imports quanoNex
Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A click selects the whole entry only when bSelect is not yet set and the current selection
    ''' is blank. It then sets bSelect, so further clicks in the same visit leave the caret where
    ''' the user puts it.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Click, msk0.Click, msk2.Click, msk3.Click
        Dim mskCurr As MaskedTextBox = sender
        Dim sBuf As String
        Try
            If Not bSelect Then
                sBuf = mskCurr.SelectedText
                If sBuf.Trim.Length = 0 Then
                    mskCurr.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Entering either box selects its text and enables cmd6. For the case-1 box, opt1 is also
    ''' checked and txt6 is reset to 0.
    ''' </summary>
    Private Sub msk_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Try
            CType(sender, MaskedTextBox).SelectAll()
            cmd6.Enabled = True

            Select Case F.GVal(sender.name)
                Case 1
                    opt1.Checked = True
                    txt6.Text = 0
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
        Try
            ' The rate is fetched again only when bAcctAllowFC1 and bAcctAllowFC2 are both true
            ' and cmd0 is enabled. Leaving a date box after an edit therefore refreshes the rate
            ' only in that state.
            If bAcctAllowFC1 And bAcctAllowFC2 And cmd0.Enabled Then
                GetExchRate()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.TextChanged, msk0.TextChanged
        Try
            ' A change in the case-0 box turns on chkVATCalc and runs the txt0_LostFocus logic
            ' with txt5 as the sender, so the amount handling there sees the edit.
            Select Case F.GVal(sender.name)
                Case 0
                    chkVATCalc.Checked = True
                    txt0_LostFocus(txt5, Nothing)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click, chk1.Click
        Try
            cmd6.Enabled = True
            Select Case F.GVal(sender.name)
                Case 1
                    ' VAT fields are enabled only when both account boxes hold text and chk1 is
                    ' unchecked. The VAT code comes from sAcctVATCode1 when it is non-empty and
                    ' otherwise from sAcctVATCode2. bVATFlag is read as it stands after
                    ' CheckAcct1(0).
                    If txt0.Text <> "" And txt1.Text <> "" Then
                        If Not chk1.Checked Then
                            CheckAcct1(0)
                            If bVATFlag Then
                                If Len(sAcctVATCode1) > 0 Then
                                    txt4.Text = sAcctVATCode1
                                    GetVATAmount(1)
                                Else
                                    txt4.Text = sAcctVATCode2
                                    GetVATAmount(1)
                                End If
                            End If
                            EnableVATFields(bVATFlag)
                        Else
                            EnableVATFields(False)
                        End If

                    Else
                        EnableVATFields(False)
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub opt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt1.Click, opt0.Click
        Try
            cmd6.Enabled = True
            ' opt0 resets txt6 to 0 and focuses it. opt1 enables msk1 and focuses it, which raises
            ' msk_GotFocus for msk1.
            Select Case F.GVal(sender.name)
                Case 0
                    txt6.Text = 0
                    txt6.Enabled = True
                    txt6.Focus()
                Case 1
                    msk1.Enabled = True
                    msk1.Focus()
            End Select
        Catch ex As Exception

        End Try
    End Sub


    Private Sub msk0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles msk1.KeyDown, msk0.KeyDown
        Dim iIndex As Short = F.GVal(sender.name)
        Try
            ' F4 opens DateLookup for the box that raised the key, then returns focus to that box.
            If e.KeyCode = Keys.F4 Then
                Select Case iIndex
                    Case 0
                        DateLookup(msk0)
                        msk0.Focus()
                    Case 1
                        DateLookup(msk1)
                        msk1.Focus()
                End Select
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbo0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbo0.KeyPress
        Try
            ' Converts each typed character to upper case before cbo0 receives it, so codes typed
            ' into cbo0 are entered in capitals.
            If Not Char.IsUpper(e.KeyChar) Then
                e.KeyChar = UCase(e.KeyChar)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbo0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo0.TextChanged
        Dim iIndex As Short = F.GVal(sender.Name)
        Try
            Select Case iIndex
                Case 1
                    ' CheckFCCode runs only when the text differs from the Tag string and is
                    ' non-empty, so restoring the stored code does not check it again.
                    If cbo0.Text <> Format(cbo0.Tag.ToString, "{0}") Then
                        If Len(cbo0.Text) > 0 Then
                            CheckFCCode()
                        End If
                    End If
            End Select
            ' This runs whatever the case: the rate is refreshed whenever globalVarsGL.bFCFlag is
            ' set and cbo0 is enabled.
            If globalVarsGL.bFCFlag And cbo0.Enabled Then
                GetExchRate()
            End If
            cmd6.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn1.Click, btn0.Click
        Dim iIndex As Short = F.GVal(sender.Name)

        Try
            Select Case iIndex
                Case 0
                    ' Each button writes the literal code DIV into its own account box and runs
                    ' the same txt0_LostFocus logic that leaving the box would, passing that box
                    ' as the sender.
                    txt0.Text = "DIV"
                    txt0_LostFocus(txt0, Nothing)
                Case 1
                    txt1.Text = "DIV"
                    txt0_LostFocus(txt1, Nothing)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboVAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVAT.TextChanged
        Dim sVAT As String
        Try
            sVAT = cboVAT.Text
            ' The entered percentage is stored as a fraction, for example 20 becomes 0.2.
            ' lblAmounts takes the value from txt5 and its Tag is zeroed before
            ' CalculateVATEntries(3). txt7 then shows whatever that call leaves in the Tag, in
            ' Standard format, for example 1234.5 shown as 1,234.50 in an English culture.
            lblVAT1.Text = g_DataFunctions.GetValue(sVAT, False) / 100
            lblAmounts.Text = g_DataFunctions.GetValue(txt5.Text, False)
            lblAmounts.Tag = 0
            CalculateVATEntries(3)
            If g_DataFunctions.GetValue(txt7.Text, False) > 0 Then
            End If
            txt7.Text = Format(g_DataFunctions.GetValue(lblAmounts.Tag, False), "Standard")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds arrGrdCol from scratch. Erase drops the old entries and each ReDim Preserve grows
    ''' the array by one while keeping the earlier entries, which gives six column definitions at
    ''' indexes 0 to 5.
    ''' </summary>
    Private Sub LoadGridNames()
        Dim ix As Integer
        Try
            Erase arrGrdCol
            ix = 0
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Date"
            arrGrdCol(ix).ColumnDatafield = "Date"
            arrGrdCol(ix).ColumnWidth = 80
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Debit-Acct"
            arrGrdCol(ix).ColumnDatafield = "DebitAcct"
            arrGrdCol(ix).ColumnWidth = 75
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Credit-Acct"
            arrGrdCol(ix).ColumnDatafield = "CreditAcct"
            arrGrdCol(ix).ColumnWidth = 75
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Booking Text"
            arrGrdCol(ix).ColumnDatafield = "BookingText"
            arrGrdCol(ix).ColumnWidth = 150
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Amount"
            arrGrdCol(ix).ColumnDatafield = "Amount"
            arrGrdCol(ix).ColumnWidth = 75
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Nr"
            arrGrdCol(ix).ColumnDatafield = "Nr"
            arrGrdCol(ix).ColumnWidth = 80
            arrGrdCol(ix).ColumnAlignment = innGlobal.enmColumnAlignment.COL_LEFT

        Catch ex As Exception

        End Try
    End Sub
    Private Sub grd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Click
        Try
            ' A click enables cmd8 only when the grid has rows. Nothing here disables it again.
            If grd.RowCount > 0 Then
                cmd8.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave, msk2.Leave, msk3.Leave
        Try
            ' Clearing bSelect lets the next click after the box is entered again select its
            ' contents.
            bSelect = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmRecurringDetails_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' The comparison of two equal literals always holds, so every time the form is shown,
            ' txt9 to txt12, lbl8 and lbl9 are hidden and lkp2 and lkp3 are made visible.
            If "M" = "M" Then
                Me.txt9.Visible = False
                Me.txt10.Visible = False
                Me.txt11.Visible = False
                Me.txt12.Visible = False
                Me.lbl8.Visible = False
                Me.lbl9.Visible = False
                lkp2.Visible = True
                lkp3.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
