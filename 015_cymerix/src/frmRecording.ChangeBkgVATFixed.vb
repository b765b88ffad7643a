' Looks up the booking rows in MLG005T for the current transaction number and voucher and checks
' whether any of them carries the BkgVATFixed flag. When one does, frmMessVATFlag is shown with
' that row's from and to dates, and its bAnswer becomes the result. If its bCheckVATFlag is set,
' the flag is also cleared in MLG005 and MLG005T. Without a flagged row, or on any exception, the
' function returns True.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports mivelor.BusinessLogic
Imports mivelor.Functions
Imports mivelor.Standard
Imports Newtonsoft.Json

#End Region

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    Private Function ChangeBkgVATFixed() As Boolean
        Dim sMessage As String = String.Empty
        Dim bAnswerBack As Boolean
        Dim sVoucher As String
        Dim dateVATFlagF, dateVATFlagT As Date
        Dim bVATExist As Boolean
        Dim sTable As String = String.Empty
        Dim dtUDF As New DataView
        Dim sSQL As String = String.Empty
        Dim iTnr As Integer
        Dim n, iCount As Integer

        Try
            iTnr = F.GVal(lblTNr.Text)
            sVoucher = CStr(Trim(Controls("lblVoucher").Text))
            ' Parsing and re-formatting with the invariant culture turns a label text such as
            ' "0042" into "42", so only digits reach the SQL; non-numeric text throws, and the
            ' Catch then returns True.
            sVoucher = Long.Parse(sVoucher, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
            sSQL = "SELECT * " & _
                   "FROM MLG005T " & _
                   "Where BkgTranNr= " & iTnr & " AND Bkgvoucher = " & sVoucher & _
                   " Order By BkgVouchseq;"
            dtUDF = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dtUDF.Count <> 0 Then
                ' Rows come in BkgVouchseq order and each flagged row overwrites the dates, so the
                ' range shown is that of the last flagged row.
                For iCount = 0 To dtUDF.Count - 1
                    If g_DataFunctions.GetBoolean(dtUDF(iCount)("BkgVATFixed").ToString) Then
                        dateVATFlagF = DateTime.Parse(dtUDF(iCount)("BkgVATFixedDateF").ToString).Date
                        dateVATFlagT = DateTime.Parse(dtUDF(iCount)("BkgVATFixedDateT").ToString).Date
                        bVATExist = True
                    End If
                Next
            End If

            If bVATExist Then
                frmMessVATFlag.dDateF = dateVATFlagF
                frmMessVATFlag.dDateT = dateVATFlagT
                frmMessVATFlag.ShowDialog()
                bAnswerBack = frmMessVATFlag.bAnswer

                If frmMessVATFlag.bCheckVATFlag Then
                    ' Both tables are updated, each only on rows whose Bkgvouseqvat is above zero.
                    For n = 0 To 1
                        If n = 0 Then
                            sTable = "MLG005"
                        Else
                            sTable = "MLG005T"
                        End If

                        sSQL = "UPDATE " & sTable & " " & _
                               "SET BkgVATFixed = 0 " & _
                                "WHERE " & _
                                      "(BkgTranNr= " & iTnr & ")" & _
                                  " AND (Bkgvoucher = " & sVoucher & ") " & _
                               "AND (" & _
                                        "(Bkgvouseqvat>0)" & _
                                    ")"
                        BLLDF.ExecuteSQL(1, sSQL)
                    Next

                End If

                frmMessVATFlag.Dispose()

            Else
                ' With no flagged row the dialog is never shown and the caller gets True.
                bAnswerBack = True
            End If

        Catch ex As Exception
            bAnswerBack = True
        End Try

        Return bAnswerBack

    End Function

End Class
