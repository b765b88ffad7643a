' Option Compare Text makes every = and <> between strings here ignore case, including the Tag
' check in cbo0_TextChanged and the sFC test in CalcForCurr. The partial form keeps three entry
' boxes (txt5, txt8 and txt13) consistent through CalcForCurr, which writes back the values it
' recalculates. Text-change handlers turn chkVATCalc on or off and pair txt9 with txt10 and txt11
' with txt12, so that an account passing CheckCostSharing locks its partner field. Nearly every
' edit also re-enables cmd6. Other handlers uppercase and check the currency combo, delete from
' the list with the Delete key, and fill or look up account numbers in txt0 and txt1.
Option Compare Text

Partial Public Class frmBookingTemplates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index names the box the user edited (5, 8 or 13), and that box's value is kept while the
    ''' others are derived. Example for Index 5 with txt5=100, txt8=50, txt13 empty and a unit of 1:
    ''' txt13 becomes 100/(50/1)=2, then txt8 is recomputed as 100/(2/1)=50 and stays the same.
    ''' Errors are swallowed, which leaves the boxes unchanged.
    ''' </summary>
    Private Sub CalcForCurr(ByVal Index As Short)

        Dim dWert As Double
        Dim dMenge As Double
        Dim dkurs2 As Double
        Dim dBetrag As Double
        Dim sCurrCode As String

        Try

            sCurrCode = Trim(cbo0.Text)
            dWert = g_DataFunctions.GetValue(txt5.Text, False)
            dMenge = g_DataFunctions.GetValue(txt8.Text, False)
            ' This unit divides the quantity or amount in every formula below. A zero unit gives
            ' Double infinity or NaN rather than an exception.
            dkurs2 = g_DataFunctionsDB.ReturnCurrencyUnit(sCurrCode)

            ' Both branches read txt13 the same way. The first also clears nGetValue once txt13 no
            ' longer matches sFC.
            If nGetValue = 1 And Not sFC = txt13.Text Then
                dBetrag = g_DataFunctions.GetValue(txt13.Text, False)
                nGetValue = 0
            Else
                dBetrag = g_DataFunctions.GetValue(txt13.Text, False)
            End If

            Select Case Index

                Case 5
                    ' This branch runs when not all three values are set. Conditions such as "If
                    ' dMenge" treat any non-zero Double as True.
                    If dWert <> 0 And Not (dWert <> 0 And dMenge <> 0 And dBetrag <> 0) Then
                        If dMenge Then
                            dBetrag = dWert / (dMenge / dkurs2)
                        End If
                        If dBetrag Then
                            dMenge = dWert / (dBetrag / dkurs2)
                        End If
                    Else
                        If dWert Then
                            ' All three values are set here. The amount is replaced only if it
                            ' differs from the rounded computed amount, so a typed value that
                            ' matches after rounding is kept.
                            If dBetrag <> (g_DataFunctions.GetRoundValA(dWert / (dMenge / dkurs2))) Then
                                dBetrag = dWert / (dMenge / dkurs2)
                            End If
                        End If
                    End If

                Case 8
                    If dMenge <> 0 And Not (dWert <> 0 And dMenge <> 0 And dBetrag <> 0) Then
                        If dBetrag Then
                            dWert = dBetrag * (dMenge / dkurs2)
                        End If
                        If dWert Then
                            dBetrag = dWert / (dMenge / dkurs2)
                        End If
                    Else
                        If dMenge Then
                            If dBetrag <> (g_DataFunctions.GetRoundValA(dWert / (dMenge / dkurs2))) Then
                                dBetrag = dWert / (dMenge / dkurs2)
                            End If
                        End If
                    End If

                Case 13
                    If dBetrag <> 0 And Not (dWert <> 0 And dMenge <> 0 And dBetrag <> 0) Then
                        If dMenge Then
                            dWert = dBetrag * (dMenge / dkurs2)
                        End If
                        If dWert Then
                            dMenge = dWert / (dBetrag / dkurs2)
                        End If
                    Else
                        If dBetrag Then
                            ' In the same way, the quantity is overwritten only when it differs
                            ' from the rounded result of value divided by amount per unit.
                            If dMenge <> (g_DataFunctions.GetRoundValA(dWert / (dBetrag / dkurs2))) Then
                                dMenge = dWert / (dBetrag / dkurs2)
                            End If
                        End If
                    End If


            End Select

            ' Writing these boxes raises txt_TextChanged for 5, 8 and 13, which checks chkVATCalc
            ' and enables cmd6.
            txt5.Text = Format(dWert, "Standard")
            txt8.Text = Format(dMenge, "#,##0.0000")
            txt13.Text = Format(dBetrag, "Standard")

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' The Select branches on the number F.GVal returns for the sender's name. Each of the 13
    ''' handled boxes enables cmd6 before the branch runs.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt10.TextChanged, txt11.TextChanged, txt12.TextChanged, txt13.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, txt5.TextChanged, txt7.TextChanged, txt8.TextChanged, txt9.TextChanged
        Try

            Dim bChk As Boolean
            cmd6.Enabled = True
            Select Case F.GVal(sender.name)

                Case 7
                    chkVATCalc.Checked = False

                Case 4, 5, 13
                    chkVATCalc.Checked = True


                ' When a non-empty txt9 holds an account that passes CheckCostSharing, txt10 is
                ' disabled and cleared. An empty txt9 re-enables txt10.
                Case 9
                    If Not txt9.Text = "" Then
                        bChk = CheckCostSharing(ReturnNr_ChartOfAccounts(txt9.Text, 0))
                        If bChk = True Then
                            txt10.Enabled = False
                            txt10.Text = ""
                        Else
                            txt10.Enabled = True
                        End If
                    Else
                        txt10.Enabled = True
                    End If

                ' A filled txt10 locks txt9 if txt9 is empty or holds a cost-sharing account.
                ' Clearing txt10 unlocks txt9.
                Case 10
                    If Not txt10.Text = "" Then
                        If Not txt9.Text = "" Then
                            bChk = CheckCostSharing(ReturnNr_ChartOfAccounts(txt9.Text, 0))
                            If bChk = True Then
                                txt9.Enabled = False
                            Else
                                txt9.Enabled = True
                            End If
                        Else
                            txt9.Enabled = False
                        End If
                    Else
                        txt9.Enabled = True
                    End If

                ' The pair txt11 and txt12 follows the same rules as the pair txt9 and txt10.
                Case 11
                    If Not txt11.Text = "" Then
                        bChk = CheckCostSharing(ReturnNr_ChartOfAccounts(txt11.Text, 0))
                        If bChk = True Then
                            txt12.Enabled = False
                            txt12.Text = ""
                        Else
                            txt12.Enabled = True
                        End If
                    Else
                        txt12.Enabled = True
                    End If

                Case 12
                    If Not txt12.Text = "" Then
                        If Not txt11.Text = "" Then
                            bChk = CheckCostSharing(ReturnNr_ChartOfAccounts(txt11.Text, 0))
                            If bChk = True Then
                                txt11.Enabled = False
                            Else
                                txt11.Enabled = True
                            End If
                        Else
                            txt11.Enabled = False
                        End If
                    Else
                        txt11.Enabled = True
                    End If

            End Select

        Catch ex As Exception
        End Try


    End Sub

    Private Sub cbo0_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cbo0.KeyPress
        Try

            ' UCase leaves digits and symbols unchanged, so only lowercase letters are converted
            ' as they are typed.
            If Char.IsUpper(e.KeyChar) = False Then
                e.KeyChar = UCase(e.KeyChar)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbo0_LostFocus(sender As Object, e As System.EventArgs) Handles cbo0.LostFocus


    End Sub

    ''' <summary>
    ''' CheckFCCode runs only when the combo text is non-empty and differs from its Tag's text. If
    ''' Tag is Nothing, the exception is swallowed and the exchange-rate and cmd6 steps are skipped.
    ''' </summary>
    Private Sub cbo0_TextChanged(sender As Object, e As System.EventArgs) Handles cbo0.TextChanged
        Dim nIndex As Short

        nIndex = F.GVal(sender.name)

        Try

            Select Case nIndex

                Case 1
                    If cbo0.Text = Format(cbo0.Tag.ToString, "{0}") Then
                    Else
                        If Len(cbo0.Text) > 0 Then
                            CheckFCCode()
                        Else
                        End If
                    End If

            End Select

            ' GetExchRate runs on every change while the flag is set and the combo is enabled,
            ' even when the code check above was skipped.
            If globalVarsGL.bFCFlag And cbo0.Enabled = True Then
                GetExchRate()
            End If

            cmd6.Enabled = True

        Catch ex As Exception
        End Try

    End Sub

    Private Sub lst_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lst.KeyDown
        Try

            Me.Cursor = Cursors.WaitCursor
            If e.KeyCode = Keys.Delete Then
                ' Delete reuses the cmd4 click path. The Finally block restores the cursor even if
                ' that path throws.
                cmd_Click(cmd4, e)
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btn_Click(sender As Object, e As System.EventArgs) Handles btn0.Click, btn1.Click
        Dim nIndex As Short
        nIndex = F.GVal(sender.name)

        Try

            Select Case nIndex

                Case 0
                    txt0.Text = "DIV"
                    ' Setting Text in code does not fire LostFocus, so the handler is called
                    ' directly to process "DIV" as if the user had left the box.
                    txt_LostFocus(txt0, Nothing)
                Case 1
                    txt1.Text = "DIV"
                    txt_LostFocus(txt1, Nothing)

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lkp0_Click(sender As Object, e As EventArgs) Handles lkp0.Click, lkp1.Click
        Dim sSearchString As String = String.Empty
        Dim Success As Boolean

        Try

            ' The sender must be a Button, or the cast throws and the exception is swallowed.
            Select Case DirectCast(sender, Button).Name

                Case "lkp0"

                    sSearchString = LookUpAccounts(txt0.Text, "234156", cbo0.Text, 0)
                    ' VB treats Nothing as an empty string in this comparison, so an empty lookup
                    ' result leaves the box untouched.
                    If sSearchString <> Nothing Then
                        Success = ShowAccountNr(txt0, "", sSearchString, True, "", "", 3)
                    End If

                Case "lkp1"

                    sSearchString = LookUpAccounts(txt1.Text, "234156", cbo0.Text, 0)
                    If sSearchString <> Nothing Then
                        Success = ShowAccountNr(txt1, "", sSearchString, True, "", "", 3)
                    End If

            End Select

        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmBookingTemplates_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            ' The literal comparison always holds. These settings apply first and are then
            ' replaced by the flag-based assignments below.
            If "M" = "M" Then
                txt9.Visible = False
                txt10.Visible = False
                txt11.Visible = False
                txt12.Visible = False
                lbl8.Visible = False
                lbl9.Visible = False
                lkp0.Visible = True
                lkp1.Visible = True
            End If

            ' The cost-sharing fields and their labels show only when g_bCCCOFlag is set. The
            ' lookup buttons are shown exactly when those fields are hidden.
            txt9.Visible = globalvars.g_bCCCOFlag
            txt10.Visible = globalvars.g_bCCCOFlag
            txt11.Visible = globalvars.g_bCCCOFlag
            txt12.Visible = globalvars.g_bCCCOFlag
            lbl8.Visible = globalvars.g_bCCCOFlag
            lbl9.Visible = globalvars.g_bCCCOFlag

            If globalvars.g_bCCCOFlag Then
                lkp0.Visible = False
                lkp1.Visible = False

            Else
                lkp0.Visible = True
                lkp1.Visible = True
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
