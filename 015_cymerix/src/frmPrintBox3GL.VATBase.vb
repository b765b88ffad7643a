Option Compare Text

Partial Public Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

#Region "Risorse"

#End Region

#Region "Functions"
    ''' <summary>
    ''' Sums BkgVATBase over the rows of m_tblVAT3 with this VAT code. Credit rows add and debit
    ''' rows subtract, so a credit base of 100 and a debit base of 40 give 60. Any error is thrown
    ''' on to the caller.
    ''' </summary>
    Private Function GetVATBase(ByVal sCode As String) As Double
        Dim sSQL As String
        Dim i As Short
        Dim ir As Short
        Dim Esito As Double
        Dim dTotal As Double
        Dim AmountDebit As Short
        Dim rsSrc As New DataView
        Try

            Esito = 0
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT " & m_tblVAT3 & ".* "
                sSQL = sSQL & "From " & m_tblVAT3 & " "
                sSQL = sSQL & "WHERE ((" & m_tblVAT3 & ".BkgVATCode='" & Replace(sCode, "'", "''") & "'));"
            Else
                sSQL = "SELECT [" & m_tblVAT3 & "].* "
                sSQL = sSQL & "From [" & m_tblVAT3 & "] "
                ' Only the bracketed form trims the code. In both forms, single quotes are doubled
                ' to keep the code inside the SQL literal.
                sSQL = sSQL & "WHERE (([" & m_tblVAT3 & "].BkgVATCode='" & Replace(Trim(sCode), "'", "''") & "'));"
            End If

            rsSrc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ir = rsSrc.Count
            Esito = 0
            dTotal = 0
            If rsSrc.Count > 0 Then
                For i = 0 To rsSrc.Count - 1
                    Esito = 0
                    AmountDebit = 0
                    Dim sVatType As String
                    If Not rsSrc.Item(i).Item("Vattype").ToString.Length = 0 Then
                        sVatType = rsSrc.Item(i).Item("Vattype")
                    Else
                        sVatType = ""
                    End If
                    If Not IsDBNull(rsSrc.Item(i).Item("BkgamountDebit")) Then
                        If rsSrc.Item(i).Item("BkgamountDebit") <> 0 Then
                            AmountDebit = 1
                        End If
                    End If
                    If Not IsDBNull(rsSrc.Item(i).Item("BkgamountCredit")) Then
                        If rsSrc.Item(i).Item("BkgamountCredit") <> 0 Then
                            AmountDebit = 2
                        End If
                    End If
                    ' AmountDebit stays 0 only when this row has no nonzero amount, and
                    ' then it defaults to debit.
                    If AmountDebit = 0 Then
                        AmountDebit = 1
                    End If
                    If AmountDebit = 2 Then
                        Esito = F.GVal(rsSrc.Item(i).Item("BkgVATBase"))
                    Else
                        Esito = F.GVal(rsSrc.Item(i).Item("BkgVATBase"))
                        Esito = Esito * -1
                    End If
                    ' A null debit with a zero or null credit overrides the sign, so the base is added as
                    ' positive.
                    If IsDBNull(rsSrc.Item(i).Item("BkgamountDebit")) Then
                        If IsDBNull(rsSrc.Item(i).Item("BkgamountCredit")) OrElse rsSrc.Item(i).Item("BkgamountCredit") = 0 Then
                            Esito = F.GVal(rsSrc.Item(i).Item("BkgVATBase"))
                        End If
                    End If
                    dTotal = dTotal + Esito
                    Esito = 0
                Next
            End If
            GetVATBase = dTotal
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Function"
    ''' <summary>
    ''' Reads the stored BkgVATBaseTotal instead of summing rows. Because i is never assigned, only
    ''' the first matching row is read. It returns 0 when nothing matches; an error is thrown on to
    ''' the caller.
    ''' </summary>
    Private Function GetVATBaseNew(ByVal sCode As String, ByVal sMLGTempVAT3 As String) As Double
        Dim sSQL As String
        Dim i As Short
        Dim ir As Short
        Dim Esito As Double
        Dim dTotal As Double
        Dim rsSrc As New DataView

        Try
            Esito = 0
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT " & sMLGTempVAT3 & ".* "
                sSQL = sSQL & "From " & sMLGTempVAT3 & " "
                sSQL = sSQL & "WHERE ((" & sMLGTempVAT3 & ".BkgVATCode='" & Replace(sCode, "'", "''") & "'));"
            Else
                sSQL = "SELECT [" & sMLGTempVAT3 & "].* "
                sSQL = sSQL & "From [" & sMLGTempVAT3 & "] "
                sSQL = sSQL & "WHERE (([" & sMLGTempVAT3 & "].BkgVATCode='" & Replace(Trim(sCode), "'", "''") & "'));"
            End If

            rsSrc = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            ir = rsSrc.Count
            Esito = 0
            dTotal = 0
            If rsSrc.Count > 0 Then
                Esito = F.GVal(rsSrc.Item(i).Item("BkgVATBaseTotal"))
                dTotal = dTotal + Esito
            End If
            GetVATBaseNew = dTotal
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles msk1.TextChanged, msk0.TextChanged
        Try

            ' When bBackKey is set, the typed text is kept once and the flag is cleared, so the
            ' next change is formatted again.
            If bBackKey = True Then
                CType(sender, Windows.Forms.MaskedTextBox).Text = sender.text
                bBackKey = False
            Else
                CType(sender, Windows.Forms.MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If
            ' Enter then triggers cmd0.
            Me.AcceptButton = cmd0
        Catch ex As Exception
        End Try
    End Sub
End Class
