' Lets a user clear and fill the recurring-booking entry fields, check account numbers, and save a
' recurring booking with its standing lines and optional split rows. R_SaveData1 collects the
' field values and inserts or updates a RecurBooking row, depending on lblOption.Tag. It then
' reads back the highest Nr and calls R_SaveDataRecur, which validates and saves the standing
' data. When ChkSingleBooking is checked, it also copies the grd2 rows into BookingTempSingle. The
' clear routines reset form-level flags and the two account buffers that other routines read.
' Option Compare Text makes string tests such as "DIV" and "TOTAL" case-insensitive.
Option Compare Text

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmRecording
   Inherits System.Windows.Forms.Form

#Region "Validation Functions"
   ''' <summary>
   ''' Checks the account in pnl3's txtR&lt;shIndex&gt;. "DIV" passes without a lookup; R_CloseForm
   ''' writes it when there is more than one debit or credit line. On a miss it beeps, shows message
   ''' 296, selects the text and refocuses the box. The function then ends without a Return, so it
   ''' gives False, as it also does after any caught exception.
   ''' </summary>
   Private Function R_ValidateAcctNo(ByVal shIndex As Short) As Boolean
      '+++ VERSION MLG1.00.00

      Dim dvData As DataView = Nothing
      Dim sAcctNo As String
      Dim bReturn As Boolean


      Try
         sAcctNo = Trim(pnl3.Controls("txtR" & shIndex).Text)
         If sAcctNo = "DIV" Then
            Return True
         End If

         ' The lookup value is the account prefixed with "::". Success is judged by the row count
         ' of dvData, not by bReturn.
         bReturn = FindADORecord(0, 1, dvData, "MLG001", "Chanum", "::" & sAcctNo)
         If dvData.Count = 0 Then
            ' if no record is found
            Beep()
            MsgBox(g_Messages.ShowMessage(296), MsgBoxStyle.Exclamation, "")
            CType(pnl3.Controls("txtR" & shIndex), TextBox).SelectionStart = 0
            CType(pnl3.Controls("txtR" & shIndex), TextBox).SelectionLength = F.Length(CType(pnl3.Controls("txtR" & shIndex), TextBox).Text)
            pnl3.Controls("txtR" & shIndex).Focus()
         Else
            Return True
         End If

      Catch ex As Exception
      End Try

   End Function
   ''' <summary>
   ''' Resets the booking-page fields. chk0 is cleared only on the first pass, where i is 0. txtR5
   ''' and txtR13 get a zero in "Standard" format, for example "0.00". txtR6, which sits in pnl4,
   ''' gets 1. Every other index from 0 to 13 is looked up in pnl3, so a name missing there raises
   ''' an exception, and the catch skips all later steps.
   ''' </summary>
   Private Sub R_ClearForm2()
      '+++ VERSION MLG1.00.00

      Dim i As Short

      Try
         For i = 0 To 13
            If i < 1 Then
               chk0.Checked = False
            End If
            Select Case i
               Case 5
                  txtR5.Text = Format(0, "Standard")
               Case 6
                  pnl4.Controls("txtR" & i).Text = 1
               Case 13
                  txtR13.Text = Format(0, "Standard")
               Case Else
                  pnl3.Controls("txtR" & i).Text = ""
            End Select
         Next i

         sFWCode = ""
         cboRVAT.Items.Clear()
         msk2.Text = lblBlankMask.Text
         msk3.Text = lblBlankMask.Text

         R_SetEnables()

         opt0.Checked = True
         cmd6.Enabled = False
         If grd0.Rows.Count > 0 Then
            grd0.Rows.Clear()
         End If
         ' These are evaluated after the grid is cleared, so they follow the emptied grid.
         cmd7.Enabled = grd0.RowCount > 0
         cmd8.Enabled = grd0.RowCount > 0

         R_DeleteForBooking()
         R_CheckBOOKbutton()

         ' enable all Buttons
         pnl3.Enabled = True
         grd1.Enabled = True

         txtR0.Focus()

         ' erweiterte Ansicht
         txtR3.Width = 275
         ' Returns to the compact view. R_SaveData1 reads chk10 and dDateTemp to decide whether
         ' period fields are stored, so both must be reset here.
         txtR14.Visible = False
         vsBookText.Visible = False
         chk10.Checked = False
         dDateTemp = Nothing


      Catch ex As Exception
      End Try
   End Sub
   ''' <summary>
   ''' The delete and clear run only when chkSingleAllDel is checked. lblTNr supplies the record
   ''' number, and ExitOpenForms is called only when that number is non-empty. The switch to tab 2
   ''' happens in both cases.
   ''' </summary>
   Private Sub R_LoadMultiRecExt()
      '+++ VERSION SQ1.00.99

      Try
         If chkSingleAllDel.Checked Then
            sRecord = lblTNr.Text
            If F.Length(sRecord) > 0 Then
               bFlag = g_DataEx.ExitOpenForms("MLG005T", sRecord)
            End If
            R_DelData()
            R_ClearEntryForm()
         End If

         ' goto Bookingpage
         tabc1.SelectedIndex = 2

      Catch ex As Exception
      End Try

   End Sub
   ''' <summary>
   ''' Resets the entry fields, the update, VAT and foreign-currency flags, and both account
   ''' buffers, which are cleared by passing 3. It also disables the main form's btn4 and mnu1_2, so
   ''' those stay off until other code turns them on.
   ''' </summary>
   Public Sub R_ClearEntryForm()
      '--- Version MLG1.00.05.02

      Try
         ' clear entry fields
         txtR0.Text = ""
         txtR1.Text = ""
         txtR3.Text = ""
         txtR5.Text = Format(0, "Standard")
         txtR4.Text = ""
         txtR6.Text = 1
         txtR7.Text = Format(0, "Standard")
         ' The exchange rate uses four decimals, unlike the two-decimal amount fields.
         txtR8.Text = Format(0, "#,##0.0000")
         txtR13.Text = Format(0, "Standard")
         cbo2.Tag = ""

         lblTNr.Text = Nothing
         Me.Controls("lblVoucher").Text = Nothing
         lblTNr.Tag = Nothing
         lblAmounts.Text = Nothing
         lblAmounts.Tag = Nothing

         bUpdate = False
         bVATFlag = False
         globalVarsGL.bFCFlag = False

         sFWCode = Nothing

         ChkSingleBooking.Checked = False
         chkEditSplit.Checked = False

         R_EnableVATFields(False)

         ' initialize buffer for Accountnumber
         R_ClearReadAccount(3)

         ' In this mode the currency box stays disabled after a clear.
         If globalVarsGL.g_bTelvania Then
            cbo2.Enabled = False
         End If

         R_ChangeFormat(0)

         chkVATCalc.Checked = False
         frmMain.btn4.Enabled = False
         frmMain.mnu1_2.Enabled = False
         ' The inner Try keeps a failure on these labels from skipping the rest of the reset.
         If Not globalvars.g_bCCCOFlag Then
            Try
               lbl62.Text = ""
               lbl63.Text = ""
            Catch ex As Exception
            End Try
         End If

         ' erweiterte Ansicht
         txtR3.Width = 275
         txtR14.Visible = False
         vsBookText.Visible = False
         chk10.Checked = False
         dDateTemp = Nothing

         cbo10.Text = ""
         cbo11.Text = ""

         ' The extra boxes are hidden only when btn15_6 is checked; otherwise their visibility is
         ' left as it was.
         If btn15_6.Checked Then
            cbo10.Visible = False
            cbo11.Visible = False
         End If

      Catch ex As Exception
      End Try


   End Sub
   ''' <summary>
   ''' nOption 1 clears the first account buffer, 2 clears the second and 3 clears both. Any other
   ''' value clears nothing.
   ''' </summary>
   Private Sub R_ClearReadAccount(ByVal nOption As Short)
      '+++ VERSION MLG1.00.02
      '[MLG001070] ReadAccount unit4

      Try
         If nOption = 1 Or nOption = 3 Then
            sAcctNum1 = ""
            bAcctValid1 = False
            bAcctAllowFC1 = False
            sAcctFCCode1 = ""
            sAcctVATCode1 = ""
            sAcctType1 = ""

         End If
         If nOption = 2 Or nOption = 3 Then
            sAcctNum2 = ""
            bAcctValid2 = False
            bAcctAllowFC2 = False
            sAcctFCCode2 = ""
            sAcctVATCode2 = ""
            sAcctType2 = ""

         End If

      Catch ex As Exception
      End Try

   End Sub
#End Region

#Region "Save function"
   ''' <summary>
   ''' Saves the recurring booking. nOption comes from lblOption.Tag: a value of 1 always inserts,
   ''' and any other value updates the row whose Nr equals the trimmed txtR2, inserting instead when
   ''' no such row exists. By the pattern of the calls, the last SetSQLFields argument matches the
   ''' kind of value: 1 for text, 0 for numbers, 2 for dates and 3 for checkbox values. Any error is
   ''' passed to ShowErrors.
   ''' </summary>
   Private Sub R_SaveData1()
      '+++ Veraenderungen VB.Net 8/2005
      '+++ Created    :        1.00.00
      '+++ at         :        07.08.2006 15:31
      '--- Versionsstand:    MLG5.0B


      Dim sSql As String
      Dim dvData As DataView = Nothing
      Dim nIndex As Short
      Dim dvData2 As DataView = Nothing
      Dim slField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
      Dim dAmount As Double
      Dim ucBookLine As ErrorStruct
      Dim sTemp As String
      Dim i, n As Short
      Dim bReturn As Boolean
      Dim nOption As Short

      Try
         sTemp = Trim(txtR2.Text)
         nOption = F.GVal(lblOption.Tag)


         ' RecStatus and RecInactive both take chk8.
         slField.SetSQLFields("RecStatus", chk8.Checked, 3)
         slField.SetSQLFields("RecDebit", Trim(txtR0.Text), 1)
         slField.SetSQLFields("RecCredit", Trim(txtR1.Text), 1)
         slField.SetSQLFields("RecCCDebit", Trim(txtR9.Text), 1)
         slField.SetSQLFields("RecCCCredit", Trim(txtR11.Text), 1)
         slField.SetSQLFields("RecCODebit", Trim(txtR10.Text), 1)
         slField.SetSQLFields("RecCOCredit", Trim(txtR12.Text), 1)
         slField.SetSQLFields("RecText", Trim(txtR3.Text), 1)
         ' trap for NULL
         If chk9.Checked = False Then
            slField.SetSQLFields("RecVatBase", Trim(txtR7.Text), 0)
            slField.SetSQLFields("RecVatCode", Trim(txtR4.Text), 1)
            slField.SetSQLFields("RecVatPercent", CStr(g_DataFunctions.GetValue(lblVAT3.Tag)), 0)
         Else
            ' When chk9 is checked, the VAT base and percent are written as the literal NULL and
            ' the VAT code as empty text.
            slField.SetSQLFields("RecVatBase", "NULL", 0)
            slField.SetSQLFields("RecVatCode", "", 1)
            slField.SetSQLFields("RecVatPercent", "NULL", 0)
         End If
         slField.SetSQLFields("RecBookVAT", chk9.Checked, 3)
         slField.SetSQLFields("RecInactive", chk8.Checked, 3)

         ' In the else branch, txtR14 and dDateTemp are cleared first. Nothing equals
         ' Date.MinValue, so that branch stores empty period text and never sets RecPeriodDate.
         If chk10.Checked = True Then
            slField.SetSQLFields("RecPeriodShow", chk10.Checked, 3)
            slField.SetSQLFields("RecPeriodText", Trim(txtR14.Text), 1)
            Try
               If Not dDateTemp = Date.MinValue Then
                  slField.SetSQLFields("RecPeriodDate", dDateTemp, 2)
               End If
            Catch ex As Exception
            End Try

         Else
            txtR14.Text = ""
            dDateTemp = Nothing
            slField.SetSQLFields("RecPeriodShow", chk10.Checked, 3)
            slField.SetSQLFields("RecPeriodText", Trim(txtR14.Text), 1)
            Try
               If Not dDateTemp = Date.MinValue Then
                  slField.SetSQLFields("RecPeriodDate", dDateTemp, 2)
               End If
            Catch ex As Exception
            End Try
         End If

         slField.SetSQLFields("RecExchRate", Trim(txtR8.Text), 0)
         slField.SetSQLFields("RecFCAmount", CStr(g_DataFunctions.GetValue(txtR13.Text)), 0)
         slField.SetSQLFields("RecFCCode", Trim(Format(cbo2.Text.ToString, "{0}")), 1)
         ' An unparsable mask, such as a blank one, falls back to today's date.
         If IsDate(msk2.Text) Then
            slField.SetSQLFields("RecValidFrom", CDate(msk2.Text), 2)
         Else
            slField.SetSQLFields("RecValidFrom", Now.ToShortDateString, 2)
         End If

         ' opt1 stores an end date and a record count of 0, and opt0 stores the count from txtR6.
         ' If neither is checked, neither field is written.
         If opt1.Checked Then
            If IsDate(msk3.Text) Then
               slField.SetSQLFields("RecValidUntil", CDate(msk3.Text), 2)
            Else
               slField.SetSQLFields("RecValidUntil", Now.ToShortDateString, 2)
            End If
            slField.SetSQLFields("RecNoOfRecord", CStr(0))
         ElseIf opt0.Checked Then
            slField.SetSQLFields("RecNoOfRecord", Trim(txtR6.Text))
         End If

         ' The periodicity is stored as the list position, so reordering cbo3's items changes the
         ' meaning of saved rows.
         slField.SetSQLFields("RecPeriodicity", cbo3.SelectedIndex)  ' changed from SelectedText   Now select the item from List instead of being typed in

         dAmount = g_DataFunctions.GetValue(txtR5.Text)
         slField.SetSQLFields("RecAmount", dAmount)

         If nOption = 1 Then
            ' == INSERT ==
            slField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
            slField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
            arrField = slField.GetSQLFields()
            BLLDF.AddData(1, arrField, "RecurBooking")

         Else
            ' == UPDATE ==
            bReturn = FindADORecord(0, 1, dvData, "RecurBooking", "Nr", sTemp)
            If Not dvData.Count = 0 Then
               slField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
               slField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
               arrField = slField.GetSQLFields()
               arrWhere = Nothing
               nIndex = 0
               ' The WHERE list has a single element, matching Nr to the trimmed booking number.
               ReDim Preserve arrWhere(nIndex)
               arrWhere(nIndex).Name = "Nr"
               arrWhere(nIndex).Value = " = " & Format(sTemp, "")
               BLLDF.UpdateData(1, arrField, "RecurBooking", arrWhere)

            Else
               ' INSERT needed
               slField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
               slField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
               arrField = slField.GetSQLFields()
               BLLDF.AddData(1, arrField, "RecurBooking")
            End If
         End If
         ' The two queries differ only by the trailing semicolon used for database type 1.
         If g_nDatabaseType = 1 Then
            sSql = "SELECT TOP 1 Nr FROM RecurBooking ORDER By Nr desc;"
         Else
            sSql = "SELECT TOP 1 Nr FROM RecurBooking ORDER By Nr desc"
         End If
         dvData2 = BLLDF.ExecuteDataTable(1, sSql).DefaultView
         If dvData2.Count > 0 Then
            ' The highest Nr is shown plus one. For example, Nr "41" gives 42 in txtR2, because VB
            ' converts the numeric string when it is added to a number.
            sBookingNr = Format(dvData2(0)("Nr").ToString(), "{0}")
            ' show the last Number +1
            txtR2.Text = sBookingNr + 1
         End If

         ' On insert, the highest Nr fetched above becomes the key for the standing data. On
         ' update, the key is txtR2.Tag, and the inactive standing rows for that RecurNr are
         ' deleted before the standing data is saved again. CLng(Val(...)) turns non-numeric text
         ' into 0.
         If nOption = 1 Then
            sTemp = sBookingNr
            R_SaveDataRecur()

         Else
            sTemp = txtR2.Tag

            If g_nDatabaseType = 0 Then
               '- ACCESS
               sSql = "DELETE RecurBookStanding.* FROM RecurBookStanding "
               sSql = sSql & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(sTemp)) & ")"
               sSql = sSql & " AND ((RecurBookStanding.BkgInactive = true)) "
            Else
               ' MSSQL
               sSql = "DELETE FROM RecurBookStanding "
               sSql = sSql & "WHERE (RecurBookStanding.RecurNr = " & CLng(Val(sTemp)) & ")"
               sSql = sSql & " AND ((RecurBookStanding.BkgInactive <> 0)) "


            End If
            BLLDF.ExecuteSQL(1, sSql)
            R_SaveDataRecur()

         End If

         ' save STD tran
         If ChkSingleBooking.Checked Then

            ' Only the first row whose first cell shows message 600 is removed. Exit For stops the
            ' loop at once, because the removal shifts the rows and changes RowCount.
            For n = 0 To grd2.RowCount - 1
               If grd2.Rows(n).Cells(0).Value.ToString = g_Messages.ShowMessage(600) Then
                  grd2.Rows.RemoveAt(n)
                  Exit For
               End If
            Next

            ' On an update, the existing split rows are deleted first. If R_DeleteTrans returns
            ' False, the method stops before writing anything.
            If nOption <> 1 Then
               If Not R_DeleteTrans(sTemp) Then Exit Sub
            End If

            ' This line needs grd2 to hold at least one row.
            grd2.Rows(0).Selected = True


            arrField = Nothing
            n = 0
            nIndex = 0

            For n = 0 To grd2.RowCount - 1
               ' A fresh field list is made for each row. The currency and VAT fields are set only
               ' for some rows, so this keeps them from carrying over from the previous row.
               slField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

               Try
                  slField.SetSQLFields("BookNr", Trim(sTemp))
                  slField.SetSQLFields("FormNo", 1)
                  slField.SetSQLFields("BkgAccount", Trim(grd2.Item("Account", n).Value.ToString), 1)
                  ' MLG Text from row1
                  If Not (txtR3.Text = "") Then
                     slField.SetSQLFields("BkgText", Trim(txtR3.Text), 1)
                  Else
                     slField.SetSQLFields("BkgText", Trim(grd2.Item("BkgText", n).Value.ToString), 1)
                  End If


                  ' Grid amounts are converted to numbers with the company currency before they
                  ' are stored.
                  dAmount = CDbl(g_DataFunctionsDB.GetValue3(grd2.Item("BkgCredit", n).Value, CStr(globalvars.g_sCompanyCurrency)))
                  slField.SetSQLFields("BkgAmountCredit", CStr(dAmount))
                  dAmount = CDbl(g_DataFunctionsDB.GetValue3(grd2.Item("BkgDebit", n).Value, CStr(globalvars.g_sCompanyCurrency)))
                  slField.SetSQLFields("BkgAmountDebit", CStr(dAmount))
                  slField.SetSQLFields("BkgExchRate", Trim(grd2.Item("BkgExchRate", n).Value.ToString))
                  If Trim(grd2.Item("BkgFCCode", n).Value.ToString).Length > 0 Then
                     slField.SetSQLFields("BkgFCCode", Trim(grd2.Item("BkgFCCode", n).Value.ToString), 1)
                     dAmount = CDbl(g_DataFunctionsDB.GetValue3(grd2.Item("BkgFCAmount", n).Value, CStr(globalvars.g_sCompanyCurrency)))
                     slField.SetSQLFields("BkgFCAmount", CStr(dAmount))
                  End If
                  slField.SetSQLFields("BkgCC", Trim(grd2.Item("BkgCC", n).Value.ToString), 1)
                  slField.SetSQLFields("BkgCO", Trim(grd2.Item("BkgCO", n).Value.ToString), 1)
                  If Trim(grd2.Item("BkgVATCode", n).Value.ToString).Length > 0 Then
                     slField.SetSQLFields("BkgVatCode", Trim(grd2.Item("BkgVATCode", n).Value.ToString), 1)
                     slField.SetSQLFields("BkgVatBase", Trim(grd2.Item("BkgVATBase", n).Value.ToString))
                     dAmount = CDbl(g_DataFunctionsDB.GetValue3(grd2.Item("BkgVATAccount", n).Value, CStr(globalvars.g_sCompanyCurrency)))
                     slField.SetSQLFields("BkgVatAccount", CStr(dAmount))
                     slField.SetSQLFields("BkgVatPercent", Trim(grd2.Item("BkgVatPercent", n).Value.ToString))
                  End If
                  slField.SetSQLFields("Side", Trim(grd2.Item("Side", n).Value.ToString), 1)
                  slField.SetSQLFields("FCVAT", Trim(grd2.Item("FCVAT", n).Value.ToString), 1)
                  slField.SetSQLFields("Key", Trim(grd2.Item("Key", n).Value.ToString), 1)

                  arrField = slField.GetSQLFields()


                  ' for BUG 5350
                  Try
                     ' A row whose account is "TOTAL" is not written. If reading that cell throws,
                     ' the row is still written.
                     If Not Trim(grd2.Item("Account", n).Value.ToString) = "TOTAL" Then
                        BLLDF.AddData(1, arrField, "BookingTempSingle")
                     End If
                  Catch ex As Exception
                     BLLDF.AddData(1, arrField, "BookingTempSingle")
                  End Try
                  arrField = Nothing

               Catch ex As Exception
                  Throw
               End Try

            Next n
            'CCCO-V21
            If globalVarsGL.bFCFlag Then
               ' After a save in foreign currency, the flag is reset and the display format goes
               ' back to its default.
               globalVarsGL.bFCFlag = False
               R_ChangeFormat(0)
            End If

         End If

      Catch ex As Exception
         ' If ShowErrors returns 1, nothing more happens; any other result also shows message 1.
         ucBookLine.nErrorCode = Err.Number
         ucBookLine.sErrorMess = Err.Description

         i = ShowErrors(ucBookLine)
         If i = 1 Then
         Else
            sTemp = g_Messages.ShowMessage(1)
            MsgBox(sTemp, MsgBoxStyle.Information, "")
            Exit Sub
         End If
      End Try
   End Sub
   ''' <summary>
   ''' The standing data is saved only when R_ValidateData returns True; afterwards focus goes back
   ''' to the debit account.
   ''' </summary>
   Private Sub R_SaveDataRecur()
      '+++ VERSION MLG1.00.01

      Try
         If R_ValidateData() Then
            R_BookStandingSave()
            txtR0.Focus()
         End If
      Catch ex As Exception
      End Try

   End Sub
   ''' <summary>
   ''' Copies the split grid back into the header fields. When m_uvSBook counts more than one debit
   ''' or credit line, that side is set to "DIV". The currency comes from cbo4 unless bAcctAllowFC1
   ''' is set, in which case it, the exchange rate and the foreign amount come from cells 4 to 6.
   ''' </summary>
   Private Sub R_CloseForm()
      Dim sAccount1 As String

      Try
         If grd2.RowCount >= 0 Then
            ' reset grid
            grd2.Rows(0).Selected = True
            grd2.Rows(0).Cells(0).Selected = True

         End If

         ' The header is filled, and cmd6 enabled, only when the first selected cell is non-empty.
         If F.Length(grd2.SelectedCells(0).Value.ToString) > 0 Then
            ChkSingleBooking.Checked = True

            If m_uvSBook.DebitN > 1 Or m_uvSBook.CreditN > 1 Then
               If m_uvSBook.DebitN > 1 Then
                  txtR0.Text = "DIV"
               Else
                  txtR0.Text = grd2.SelectedCells(0).Value.ToString
               End If
               If m_uvSBook.CreditN > 1 Then
                  txtR1.Text = "DIV"
               Else
                  txtR1.Text = grd2.SelectedCells(0).Value.ToString
               End If
            Else
               txtR0.Text = grd2.SelectedCells(0).Value.ToString
               txtR1.Text = ""
            End If

            txtR5.Text = Format(m_uvSBook.Debit, "Standard")
            txtR3.Text = Format(grd2.SelectedCells(1).Value.ToString, "{0}")
            cbo2.Text = Format(cbo4.Text.ToString, "{0}")

            If bAcctAllowFC1 Then
               cbo2.Text = Format(grd2.SelectedCells(4).Value.ToString, "{0}")
               txtR8.Text = grd2.SelectedCells(5).Value.ToString
               sAccount1 = grd2.SelectedCells(4).Value.ToString
               txtR13.Text = Format(grd2.SelectedCells(6).Value.ToString, "Standard")

            End If

            cmd6.Enabled = True
         End If

      Catch ex As Exception
      End Try

   End Sub
#End Region
End Class
