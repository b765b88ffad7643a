' Saves a recurring booking template from the form into RecurBooking and, when single booking is
' chosen, copies the lines of frmSingleBookingTemp's grid into BookingTempSingle under that
' template's number. SaveData1 inserts or updates the header row, reads back the highest Nr to
' refresh the number in txt2, and then writes the grid lines. For a new template it calls
' SaveDataRecur; for an existing one it first clears the old lines through DeleteTrans.
' BookStandingSave expands the template into dated standing bookings: it steps from the valid-from
' date by the periodicity chosen in cbo1, puts each date into msk2 and calls SaveDataBook once per
' date. Throughout, a lblOption.Tag value of 1 takes the insert path and any other value takes the
' edit path.
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Drawing.Color
Imports quanoNex
Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the RecurBooking column list from the controls, writes it, then writes the grid
    ''' lines; errors go through ShowErrors, and nothing is returned.
    ''' </summary>
    Private Sub SaveData1()
        Dim iErrNo As ErrorStruct
        Dim iResult As Short
        Dim dblTemp As Double
        Dim rsRec As DataView = Nothing
        Dim sSelectCommand As String
        Dim rsBK As DataView = Nothing
        Dim sTemp As String
        Dim lCounter As Short
        Dim iLocalCount As Short
        Dim sBookdNr As String
        Dim bFound As Boolean
        Dim LocalField As CreateutField
        Dim bValidAddress As Boolean
        Dim i As Short
        Dim iStartRowGrid As Short
        Dim iEndRowGrid As Short
        Dim iLocalOption As Short
        Dim bCheck As Boolean

        ' LocalField gathers name/value pairs; GetSQLFields turns them into arrField, which BLLDF
        ' then writes to the named table.
        LocalField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Try
            i = CShort(lst.SelectedIndex)
            ' In edit mode, this trimmed number is the key used to look up the existing
            ' RecurBooking row.
            sBookdNr = Trim(txt2.Text)

            iLocalOption = CShort(F.GVal(lblOption.Tag))

            ' *** Initialization
            LocalField.SetSQLFields("RecStatus", CStr(chk0.Checked), 3)
            LocalField.SetSQLFields("RecDebit", Trim(txt0.Text), 1)
            LocalField.SetSQLFields("RecCredit", Trim(txt1.Text), 1)
            LocalField.SetSQLFields("RecCCDebit", Trim(txt9.Text), 1)
            LocalField.SetSQLFields("RecCCCredit", Trim(txt11.Text), 1)

            LocalField.SetSQLFields("RecCODebit", Trim(txt10.Text), 1)
            LocalField.SetSQLFields("RecCOCredit", Trim(txt12.Text), 1)


            LocalField.SetSQLFields("RecText", Trim(txt3.Text), 1)
            ' When chk1 (RecBookVAT) is checked, the VAT base and percent are stored as NULL and
            ' the VAT code as empty text; otherwise all three come from the form.
            If chk1.Checked = False Then
                LocalField.SetSQLFields("RecVatBase", Trim(txt7.Text), 0)
                LocalField.SetSQLFields("RecVatCode", Trim(txt4.Text), 1)
                LocalField.SetSQLFields("RecVatPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), 0)
            Else
                LocalField.SetSQLFields("RecVatBase", "NULL", 0)
                LocalField.SetSQLFields("RecVatCode", "", 1)
                LocalField.SetSQLFields("RecVatPercent", "NULL", 0)
            End If
            LocalField.SetSQLFields("RecBookVAT", CStr(chk1.Checked), 3)
            LocalField.SetSQLFields("RecInactive", CStr(chk0.Checked), 3)
            LocalField.SetSQLFields("RecExchRate", Trim(txt8.Text), 0)
            LocalField.SetSQLFields("RecFCAmount", g_DataFunctions.GetValue(txt13.Text, False), 0)
            LocalField.SetSQLFields("RecFCCode", Trim(Format(cbo0.Text.ToString, "{0}")), 1)


            ' An unparseable valid-from date is stored as today's date instead of raising an
            ' error; the valid-until date below is handled the same way.
            bValidAddress = IsDate(msk0.Text)
            If bValidAddress Then
                LocalField.SetSQLFields("RecValidFrom", CDate(msk0.Text), 2)
            Else
                LocalField.SetSQLFields("RecValidFrom", Now.ToShortDateString, 2)
            End If
            ' opt1 stores an end date with a record count of 0; opt0 stores the count from txt6.
            ' If neither is checked, neither RecValidUntil nor RecNoOfRecord is set.
            If opt1.Checked Then
                bValidAddress = IsDate(msk1.Text)
                If bValidAddress Then
                    LocalField.SetSQLFields("RecValidUntil", CDate(msk1.Text), 2)
                Else
                    LocalField.SetSQLFields("RecValidUntil", Now.ToShortDateString, 2)
                End If
                LocalField.SetSQLFields("RecNoOfRecord", CStr(0), 0)
            ElseIf opt0.Checked Then
                LocalField.SetSQLFields("RecNoOfRecord", Trim(txt6.Text), 0)
            End If


            ' The periodicity is stored as the cbo1 index, the same index BookStandingSave
            ' switches on: 0 weekly, 1 monthly, 2 quarterly, 3 every six months.
            LocalField.SetSQLFields("RecPeriodicity", CStr(cbo1.SelectedIndex), 0)
            dblTemp = g_DataFunctions.GetValue(txt5.Text, False)
            LocalField.SetSQLFields("RecAmount", CStr(dblTemp), 0)

            ' Option 1 always inserts a new row stamped as entered now by APP_SIGN.
            If iLocalOption = 1 Then
                LocalField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                LocalField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                arrField = LocalField.GetSQLFields
                BLLDF.AddData(1, arrField, "RecurBooking")
            Else
                ' In edit mode the row is looked up by Nr. If none is found, a new row is
                ' inserted, so editing a missing record creates it.
                bFound = FindADORecord(0, 1, rsRec, "RecurBooking", "Nr", sBookdNr, "", False)
                If Not rsRec.Count = 0 Then
                    LocalField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                    LocalField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)
                    arrField = LocalField.GetSQLFields
                    ' ********************* Set the filter of the update
                    arrWhere = Nothing
                    iLocalCount = 0
                    ReDim Preserve arrWhere(iLocalCount)
                    arrWhere(iLocalCount).Name = "Nr"
                    arrWhere(iLocalCount).Value = " = " & Format(Val(sBookdNr))

                    BLLDF.UpdateData(1, arrField, "RecurBooking", arrWhere)
                Else
                    LocalField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                    LocalField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)
                    arrField = LocalField.GetSQLFields
                    BLLDF.AddData(1, arrField, "RecurBooking")
                End If
            End If

            ' The two queries differ only in the trailing semicolon, chosen by g_nDatabaseType.
            If g_nDatabaseType = 1 Then
                sSelectCommand = "SELECT TOP 1 Nr FROM RecurBooking ORDER By Nr desc;"
            Else
                sSelectCommand = "SELECT TOP 1 Nr FROM RecurBooking ORDER By Nr desc"
            End If
            rsBK = BLLDF.ExecuteDataTable(1, sSelectCommand).DefaultView
            If rsBK.Count > 0 Then
                ' sBookingNr is not declared in this method, so it holds the highest Nr beyond
                ' this call. For example, a highest Nr of 41 sets sBookingNr to "41" and txt2 to
                ' "42". An empty table leaves both unchanged.
                sBookingNr = CStr(Format(rsBK(0).Item("Nr").ToString, "{0}"))
                txt2.Text = CStr(CDbl(sBookingNr) + 1)
            End If

            If iLocalOption = 1 Then
                ' For a new template, its lines are linked to the highest Nr in RecurBooking. That
                ' Nr is taken to be the row just added above; its standing bookings go under it.
                sBookdNr = sBookingNr
                SaveDataRecur()
            Else
                ' txt2.Text now shows the next free number, so the existing template's number is
                ' read from txt2.Tag.
                sBookdNr = CStr(txt2.Tag)
            End If

            If ChkSingleBooking.Checked Then
                ' A new template has no stored lines yet, so only the edit path deletes before
                ' writing.
                bCheck = iLocalOption = 1

                If bCheck Then
                Else
                    If Not DeleteTrans(CInt(sBookdNr)) Then
                        Exit Sub
                    End If
                End If

                frmSingleBookingTemp.grd.Rows(0).Selected = True

                ' lCounter is reset here but not used in the loop; every grid row from 0 to
                ' RowCount - 1 is written.
                arrField = Nothing
                iStartRowGrid = 0
                lCounter = 0

                iEndRowGrid = CShort(frmSingleBookingTemp.grd.RowCount - 1)

                For iStartRowGrid = 0 To iEndRowGrid

                    ' Each row gets a fresh LocalField, so columns set only on some rows, such as
                    ' the currency or VAT fields, do not carry over to the next row.
                    LocalField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    ' Every line is keyed by this BookNr and FormNo 1, the same pair that
                    ' DeleteTrans removes.
                    LocalField.SetSQLFields("BookNr", Trim(sBookdNr), 0)
                    LocalField.SetSQLFields("FormNo", CStr(1), 0)
                    LocalField.SetSQLFields("BkgAccount", Trim(frmSingleBookingTemp.grd("Account", iStartRowGrid).Value.ToString), 1)
                    LocalField.SetSQLFields("BkgText", Trim(frmSingleBookingTemp.grd("BkgText", iStartRowGrid).Value.ToString), 1)

                    ' Credit and debit cells are parsed with GetValue3 against the company
                    ' currency and stored as plain numbers.
                    dblTemp = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd("BkgCredit", iStartRowGrid).Value), globalvars.g_sCompanyCurrency)
                    LocalField.SetSQLFields("BkgAmountCredit", CStr(dblTemp), 0)

                    dblTemp = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd("BkgDebit", iStartRowGrid).Value), globalvars.g_sCompanyCurrency)
                    LocalField.SetSQLFields("BkgAmountDebit", CStr(dblTemp), 0)

                    LocalField.SetSQLFields("BkgExchRate", Trim(frmSingleBookingTemp.grd("BkgExchRate", iStartRowGrid).Value.ToString), 0)

                    ' The currency code and currency amount are written only when the row has a
                    ' non-blank currency code.
                    If Trim(frmSingleBookingTemp.grd("BkgFCCode", iStartRowGrid).Value.ToString).Length > 0 Then
                        LocalField.SetSQLFields("BkgFCCode", Trim(frmSingleBookingTemp.grd("BkgFCCode", iStartRowGrid).Value.ToString), 1)

                        dblTemp = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd("BkgFCAmount", iStartRowGrid).Value), globalvars.g_sCompanyCurrency)
                        LocalField.SetSQLFields("BkgFCAmount", CStr(dblTemp), 0)
                    End If

                    LocalField.SetSQLFields("BkgCC", Trim(frmSingleBookingTemp.grd("BkgCC", iStartRowGrid).Value.ToString), 1)
                    LocalField.SetSQLFields("BkgCO", Trim(frmSingleBookingTemp.grd("BkgCO", iStartRowGrid).Value.ToString), 1)

                    ' The VAT columns are written only when the row has a VAT code; the VAT
                    ' account cell is also parsed by GetValue3 and stored as a number.
                    If Trim(frmSingleBookingTemp.grd("BkgVATCode", iStartRowGrid).Value.ToString).Length > 0 Then
                        LocalField.SetSQLFields("BkgVatCode", Trim(frmSingleBookingTemp.grd("BkgVATCode", iStartRowGrid).Value.ToString), 1)
                        LocalField.SetSQLFields("BkgVatBase", Trim(frmSingleBookingTemp.grd("BkgVATBase", iStartRowGrid).Value.ToString), 0)

                        dblTemp = g_DataFunctionsDB.GetValue3(CStr(frmSingleBookingTemp.grd("BkgVATAccount", iStartRowGrid).Value), globalvars.g_sCompanyCurrency)
                        LocalField.SetSQLFields("BkgVatAccount", CStr(dblTemp), 0)

                        LocalField.SetSQLFields("BkgVatPercent", Trim(frmSingleBookingTemp.grd("BkgVatPercent", iStartRowGrid).Value.ToString), 0)

                    End If

                    LocalField.SetSQLFields("Side", Trim(frmSingleBookingTemp.grd("Side", iStartRowGrid).Value.ToString), 1)
                    LocalField.SetSQLFields("FCVAT", Trim(frmSingleBookingTemp.grd("FCVAT", iStartRowGrid).Value.ToString), 1)
                    LocalField.SetSQLFields("Key", Trim(frmSingleBookingTemp.grd("Key", iStartRowGrid).Value.ToString), 1)

                    arrField = LocalField.GetSQLFields

                    BLLDF.AddData(1, arrField, "BookingTempSingle")
                    arrField = Nothing
                Next
                ' FCFlag must be resetted in order for multi currency do correct calculation
                If globalVarsGL.bFCFlag Then
                    globalVarsGL.bFCFlag = False
                    ChangeFormat(0)
                End If
            End If

        Catch ex As Exception
            ' In a Catch block, Err holds the number and text of the caught exception. A
            ' ShowErrors result of 1 leaves quietly; any other result also shows message 1 before
            ' leaving.
            iErrNo.nErrorCode = Err.Number
            iErrNo.sErrorMess = Err.Description
            iResult = ShowErrors(iErrNo)
            If iResult = 1 Then
            Else
                sTemp = g_Messages.ShowMessage(1)
                MsgBox(sTemp, MsgBoxStyle.Information, "")
                Exit Sub
            End If
            Exit Sub
        End Try

        Exit Sub

    End Sub

    ''' <summary>
    ''' Deletes the stored single-booking lines for a booking number and form 1. It returns True on
    ''' success and the default False on any exception.
    ''' </summary>
    Private Function DeleteTrans(ByVal iBookNr As Integer) As Boolean
        Try
            Dim sSQL As String
            Dim iFormNo As Short

            iFormNo = 1

            If g_nDatabaseType = 0 Then
                sSQL = "DELETE * FROM BookingTempSingle WHERE "
            Else
                sSQL = "DELETE FROM BookingTempSingle WHERE "
            End If

            ' For example, iBookNr 42 gives "DELETE FROM BookingTempSingle WHERE ((BookNr =
            ' 42))AND ((FormNo = 1))"; the closing parenthesis separates AND from the first
            ' condition.
            sSQL = sSQL & "((BookNr = " & iBookNr & "))"
            sSQL = sSQL & "AND ((FormNo = " & iFormNo & "))"

            BLLDF.ExecuteSQL(1, sSQL)
            DeleteTrans = True

        Catch ex As Exception
            ' Any failure shows the error and returns False. The caller then stops before writing
            ' new lines.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Generates standing bookings for the template. Each date is placed in msk2, then SaveDataBook
    ''' runs once for that date.
    ''' </summary>
    Private Sub BookStandingSave()
        Dim dFrom As Date
        Dim dStart As Date
        Dim dUntil As Date
        Dim lCounter As Short
        Dim iCount As Short
        Dim iOption As Short
        Dim sValidFrom As String
        Dim sValidUntil As String

        Try

            iOption = CShort(F.GVal(lblOption.Tag))

            ' Dates are generated only while chk0 is unchecked. When it is checked, the edit path
            ' removes the standing bookings through DeleteBookStanding, and a new template
            ' generates nothing.
            If Not chk0.Checked Then
                lCounter = 0
                ' The count is parsed only when a number of records is used. A non-numeric value,
                ' or one above 32767, throws, and the Catch leaves.
                If opt0.Checked Then iCount = CInt(txt6.Text)
                Select Case cbo1.SelectedIndex
                    Case 0 ' Weekly
                        If opt0.Checked Then
                            ' If valid-from cannot be parsed, dFrom keeps Date's default value of
                            ' 1 Jan 0001, and the dates are counted from there.
                            sValidFrom = Trim(msk0.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            Do While lCounter < iCount
                                ' The weekly step adds one week to the date read back from msk2,
                                ' so the text produced by g_sDateFormat must be parseable by
                                ' CDate. The other periods step from dStart instead.
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                dFrom = DateAdd(DateInterval.WeekOfYear, 1, CDate(msk2.Text))
                                lCounter = lCounter + 1
                            Loop
                        Else
                            sValidFrom = Trim(msk0.Text)
                            sValidUntil = Trim(msk1.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            If IsDate(sValidUntil) Then
                                dUntil = CDate(sValidUntil)
                            End If
                            ' End-date mode is inclusive. For example, weekly from 1 Mar until 15
                            ' Mar books 1, 8 and 15 Mar. If neither date parses, both stay at the
                            ' default value and one entry is booked.
                            Do While dFrom <= dUntil
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                dFrom = DateAdd(DateInterval.WeekOfYear, 1, CDate(msk2.Text))
                                If dFrom > dUntil Then Exit Do
                            Loop
                        End If
                    Case 1 ' Monthly
                        If opt0.Checked Then
                            sValidFrom = Trim(msk0.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            dStart = dFrom
                            Do While lCounter < iCount
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                ' Each step adds the months to the start date, not to the previous
                                ' date, so a day-of-month that is cut short returns later. For
                                ' example, 31 Jan gives 28 Feb, then 31 Mar, and so on.
                                dFrom = DateAdd(DateInterval.Month, lCounter + 1, dStart)
                                lCounter = lCounter + 1
                            Loop
                        Else
                            sValidFrom = Trim(msk0.Text)
                            sValidUntil = Trim(msk1.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            If IsDate(sValidUntil) Then
                                dUntil = CDate(sValidUntil)
                            End If
                            dStart = dFrom
                            Do While dFrom <= dUntil
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                lCounter = lCounter + 1
                                ' The nth entry is n months after dStart, so a short month does
                                ' not shift the later days of the month.
                                dFrom = DateAdd(DateInterval.Month, lCounter, dStart)
                                If dFrom > dUntil Then Exit Do
                            Loop
                        End If
                    Case 2 ' Quarterly
                        If opt0.Checked Then
                            sValidFrom = Trim(msk0.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            dStart = dFrom
                            Do While lCounter < iCount
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                dFrom = DateAdd(DateInterval.Month, 3 * (lCounter + 1), dStart)
                                lCounter = lCounter + 1
                            Loop
                        Else
                            sValidFrom = Trim(msk0.Text)
                            sValidUntil = Trim(msk1.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            If IsDate(sValidUntil) Then
                                dUntil = CDate(sValidUntil)
                            End If
                            dStart = dFrom
                            ' For example, quarterly from 15 Jan until 31 Dec books 15 Jan, 15
                            ' Apr, 15 Jul and 15 Oct; the next date, 15 Jan of the following year,
                            ' ends the loop.
                            Do While dFrom <= dUntil
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                lCounter = lCounter + 1
                                dFrom = DateAdd(DateInterval.Month, 3 * lCounter, dStart)
                                If dFrom > dUntil Then Exit Do
                            Loop
                        End If

                    Case 3
                        If opt0.Checked Then
                            sValidFrom = Trim(msk0.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            ' Count mode runs from 0 while below iCount, so it books iCount
                            ' entries. For example, txt6 = 3 gives 3 entries, six months apart.
                            dStart = dFrom
                            Do While lCounter < iCount
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                dFrom = DateAdd(DateInterval.Month, 6 * (lCounter + 1), dStart)
                                lCounter = lCounter + 1
                            Loop
                        Else
                            sValidFrom = Trim(msk0.Text)
                            sValidUntil = Trim(msk1.Text)
                            If IsDate(sValidFrom) Then
                                dFrom = CDate(sValidFrom)
                            End If
                            If IsDate(sValidUntil) Then
                                dUntil = CDate(sValidUntil)
                            End If
                            dStart = dFrom
                            ' Six-monthly end-date mode works the same way: from 31 Aug until 28
                            ' Feb books 31 Aug, then the end of February, which is the last day of
                            ' that month and still within the range.
                            Do While dFrom <= dUntil
                                msk2.Text = Format(dFrom, globalvars.g_sDateFormat)
                                SaveDataBook()
                                lCounter = lCounter + 1
                                dFrom = DateAdd(DateInterval.Month, 6 * lCounter, dStart)
                                If dFrom > dUntil Then Exit Do
                            Loop
                        End If
                End Select
            Else

                ' New templates have no standing bookings yet, so only the edit path deletes them.
                If iOption = 1 Then
                Else
                    DeleteBookStanding()
                End If
            End If
        Catch ex As Exception
            ' Any exception stops generation at the current date and shows its message; dates
            ' already passed to SaveDataBook are not revisited here.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
            Exit Sub
        End Try
    End Sub
End Class
