' Displays one row of a general-ledger booking view by choosing how its transaction should be
' shown and passing the row to ShowRecord. ShowGLRecording reads the row at nCount and skips it
' when it belongs to the transaction shown by the previous call. For some rows it loads every line
' of the transaction through CreateSQL and BLLDF.ExecuteDataTable, then fills the form fields
' sCCView and sCOView and, in one case, the counters nDebitDiv and nCreditDiv. Afterwards it
' stores the voucher and transaction number in lEndVoucher and lOldTranNr, so the next call can
' recognise repeated rows of the same transaction.
Option Compare Text

Imports mangoForms
Imports mangoWorkFlow
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports mangoFinance.modProperty
Imports mangoLogistics.modProperty
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Data.OleDb
Imports System.Net.Mail
Imports quadetix

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region " Private Declarations "

    ''' <summary>
    ''' bLedger turns off the repeat check, so every row is shown even when consecutive rows share a
    ''' transaction number; any error is reported in a message box instead of being raised.
    ''' </summary>
    Private Sub ShowGLRecording(ByVal dvTemp As DataView, ByVal nCount As Integer, ByVal bLedger As Boolean)

        ' Toont de gedetailleerde transacties

        Dim dAmountDebit As Double
        Dim dAmountCredit As Double
        Dim insRB As Integer

        Dim dvGLTrans As New DataView
        Dim nLedgerCount As Integer = 0
        Dim nMode As Short
        Dim strSQL As String

        Dim drvTemp As DataRowView

        Try

            ' Both views are cleared for each call so values from the previously shown transaction
            ' never carry over.
            sCCView = ""
            sCOView = ""

            drvTemp = dvTemp.Item(nCount)
            insRB = g_DataFunctions.GetValue(drvTemp.Item("BkgVoucher").ToString, False)

            ' Without bLedger, rows with the same BkgTranNr as the last shown transaction are
            ' skipped, so a multi-line transaction is displayed only once.
            If Not bLedger Then
                If g_DataFunctions.GetValue(drvTemp.Item("BkgTranNr").ToString, False) = lOldTranNr Then
                    insRB = g_DataFunctions.GetValue(drvTemp.Item("BkgVoucher").ToString, False)
                    Exit Sub
                End If
            End If

            lCurrTranNr = g_DataFunctions.GetValue(drvTemp.Item("BkgTranNr").ToString, False)

            ' These form-level counters are only incremented in the third mode below, so resetting
            ' them here gives per-transaction counts.
            nDebitDiv = 0
            nCreditDiv = 0

            ' Mode 2 is chosen when the row has both a VAT code and an opposite account, and mode
            ' 3 when the opposite account is empty or "DIV". Any other row gets mode 1, which is
            ' shown without querying the other lines.
            If F.Length(Format(drvTemp.Item("BkgVATCode").ToString, "{0}")) > 0 And F.Length(Format(drvTemp.Item("BkgAcctNumOpp").ToString, "{0}")) > 0 Then
                nMode = 2
                strSQL = CreateSQL(lCurrTranNr)
                dvGLTrans = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                For nLedgerCount = 0 To dvGLTrans.Count - 1
                    ' A failure while reading BkgCC or BkgCO on one line is swallowed, so the loop
                    ' goes on with the next line.
                    Try
                        ' A view keeps the first non-empty value it finds and becomes "DIV" as
                        ' soon as a second line has any value, even an identical one. For example,
                        ' lines with "100" and "100" give "DIV".
                        If dvGLTrans.Item(nLedgerCount).Item("BkgCC").ToString.Length > 0 Then
                            If sCCView.Length > 0 Then
                                sCCView = "DIV"
                            Else
                                sCCView = dvGLTrans.Item(nLedgerCount).Item("BkgCC").ToString
                            End If
                        End If
                        If dvGLTrans.Item(nLedgerCount).Item("BkgCO").ToString.Length > 0 Then
                            If sCOView.Length > 0 Then
                                sCOView = "DIV"
                            Else
                                sCOView = dvGLTrans.Item(nLedgerCount).Item("BkgCO").ToString
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Else
                If Format(drvTemp.Item("BkgAcctNumOpp").ToString, "{0}") = "" Or _
                   Format(drvTemp.Item("BkgAcctNumOpp").ToString, "{0}") = "DIV" Then

                    strSQL = CreateSQL(lCurrTranNr)
                    dvGLTrans = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

                    For nLedgerCount = 0 To dvGLTrans.Count - 1
                        ' Debit lines add to dAmountCredit and credit lines add to dAmountDebit. A
                        ' line with no VAT base, or with a BkgVouseqVAT value, is counted in
                        ' nDebitDiv or nCreditDiv instead of having its base subtracted.
                        If g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgAmountDebit").ToString, False) <> 0 Then
                            If g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgVATBase").ToString, False) = 0 Or F.Length(Format(dvGLTrans.Item(nLedgerCount).Item("BkgVouseqVAT").ToString, "{0}")) > 0 Then
                                nDebitDiv = nDebitDiv + 1
                            Else
                                ' When BkgVATIncl is set, the base is deducted before the amount
                                ' is added. For example, a debit of 121 with a base of 100 leaves
                                ' dAmountCredit at 21.
                                If dvGLTrans.Item(nLedgerCount).Item("BkgVATIncl") Then
                                    dAmountCredit -= g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgVATBase").ToString, False)
                                End If
                            End If
                            dAmountCredit += g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgAmountDebit").ToString, False)
                        Else
                            If g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgVATBase").ToString, False) = 0 Or F.Length(Format(dvGLTrans.Item(nLedgerCount).Item("BkgVouseqVAT").ToString, "{0}")) > 0 Then
                                nCreditDiv = nCreditDiv + 1
                            Else
                                If dvGLTrans.Item(nLedgerCount).Item("BkgVATIncl") Then
                                    dAmountDebit -= g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgVATBase").ToString, False)
                                End If
                            End If
                            dAmountDebit += g_DataFunctions.GetValue(dvGLTrans.Item(nLedgerCount).Item("BkgAmountCredit").ToString, False)
                        End If
                        Try
                            If dvGLTrans.Item(nLedgerCount).Item("BkgCC").ToString.Length > 0 Then
                                If sCCView.Length > 0 Then
                                    sCCView = "DIV"
                                Else
                                    sCCView = dvGLTrans.Item(nLedgerCount).Item("BkgCC").ToString
                                End If
                            End If
                            If dvGLTrans.Item(nLedgerCount).Item("BkgCO").ToString.Length > 0 Then
                                If sCOView.Length > 0 Then
                                    sCOView = "DIV"
                                Else
                                    sCOView = dvGLTrans.Item(nLedgerCount).Item("BkgCO").ToString
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    Next

                    nMode = 3
                Else
                    nMode = 1
                End If

            End If
            ' ShowRecord receives 1, 3 or 2 as its fourth argument for modes 1, 2 and 3
            ' respectively. Only mode 3 passes the accumulated totals.
            Select Case nMode
                Case 1
                    If g_DataFunctions.GetValue(drvTemp.Item("BkgamountDebit").ToString, False) <> 0 Then

                        ShowRecord(dvTemp, nCount, 0, 1, 0, 0, 0)
                    Else

                        ShowRecord(dvTemp, nCount, 0, 1, 0, 0, 0)
                    End If
                Case 2

                    ShowRecord(dvTemp, nCount, 0, 3, 0, 0, 0)

                Case Else

                    ShowRecord(dvTemp, nCount, 0, 2, 0, dAmountCredit, dAmountDebit)

            End Select

            ' lOldTranNr is what the repeat check at the top compares against on the next call.
            lEndVoucher = g_DataFunctions.GetValue(drvTemp.Item("BkgVoucher").ToString, False)
            lOldTranNr = lCurrTranNr

            dAmountCredit = 0
            dAmountDebit = 0

            drvTemp = Nothing

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
