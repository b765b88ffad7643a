' Generates and removes the standing-order rows in RecurBookStanding for the recording form.
' R_BookStandingSave reads the repeat settings from the form. It then steps a date forward by
' week, month, quarter or half-year, either a fixed number of times or up to an end date. For each
' step it writes the date into msk0 and, if chosen, a period label into txtR3, then calls
' R_SaveDataBook. R_SaveDataBook builds one row from the current form fields, so the text boxes
' are the shared state passed between the two. The tab-control handlers keep m_index in step with
' the selected page.
Option Compare Text
Option Strict Off
Option Explicit On

Imports quanoNex
Imports vallaTro
Imports ixleNia
Imports fenmeTia

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expands the form's standing-order settings into one saved row per due date. When chk8 is
    ''' checked it adds nothing and may instead delete the flagged rows. Any exception, for example
    ''' CInt on a non-numeric txtR6, ends the whole run silently, and rows already saved stay saved.
    ''' </summary>
    Private Sub R_BookStandingSave()
        Dim nOptValue As Short
        Dim iDefinition As Short
        Dim iErg As Short
        Dim sTag As String = String.Empty
        Dim oDate As Date
        Dim oDateN As Date
        Dim oDateEnd As Date
        Dim oDateStart As Date
        Dim sDate As String
        Dim sDateN As String

        Try
            nOptValue = F.GVal(lblOption.Tag)

            ' iDefinition serves two purposes: it counts loop passes in count mode, and it is the
            ' period multiplier when the monthly, quarterly and half-yearly dates are recomputed.
            If Not chk8.Checked Then

                ' Kennzeichen für Anzahl Buchungen
                iDefinition = 1

                ' Anzahl Standing-Buchungen
                If opt0.Checked Then
                    ' iErg is only read by the count loops, and those also require opt0, so it
                    ' stays 0 in date-range mode without effect.
                    iErg = CInt(txtR6.Text)
                End If

                sTag = Trim(txtR3.Text)

                ' The label date starts at dDateTemp, not at the msk2 start date, and advances by
                ' the same interval in parallel. Period labels therefore follow dDateTemp even
                ' when it differs from the posting dates.
                oDate = dDateTemp
                ' If msk2 holds no valid date, oDateStart keeps the Date default (1 January of
                ' year 1), and the later monthly recomputations are based on that.
                If IsDate(Trim(msk2.Text)) Then oDateStart = CDate(Trim(msk2.Text))

                ' cbo3 index 0..3 selects the interval: weekly, monthly, quarterly or half-yearly.
                ' Any other index saves nothing, but txtR3 is still reset at the end.
                If cbo3.SelectedIndex = 0 Then ' wochenweise
                    If opt0.Checked Then
                        ' Anzahl Buchungen
                        sDate = Trim(msk2.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If

                        ' The counter starts at 1 and the test is <=, so the loop runs iErg
                        ' times: txtR6 = 3 saves three entries.
                        Do While iDefinition <= iErg
                            ' msk0 is the field R_SaveDataBook reads as the entry date, so it must
                            ' be set before each save call.
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Wochen
                            If chk10.Checked Then
                                ' The work-week value comes from oDate, the label date, not from
                                ' the posting date in msk0.
                                txtR3.Text = sTag & " " & g_DateFunctions.GetWorkWeek(oDate)
                            End If

                            ' Every field other than the entry date and text is read unchanged
                            ' from the form, so all generated rows share the same accounts,
                            ' amounts and VAT.
                            Call R_SaveDataBook()

                            ' Datumseingabe wochenweise, um 1 verändern
                            oDateN = DateAdd("ww", 1, msk0.Text)

                            ' Datumseingabe für Buchungstext, wochenweise, um 1 verändern
                            oDate = DateAdd("ww", 1, oDate)

                            iDefinition = iDefinition + 1
                        Loop
                    Else

                        sDate = Trim(msk2.Text)
                        sDateN = Trim(msk3.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        If IsDate(sDateN) Then
                            oDateEnd = CDate(sDateN)
                        End If

                        ' The end date is inclusive. With start 03.01, end 17.01 and weekly steps,
                        ' rows are saved for 03.01, 10.01 and 17.01. If msk3 is not a valid date,
                        ' oDateEnd stays at the Date default and the loop body is skipped whenever
                        ' the start date is valid.
                        Do While oDateN <= oDateEnd
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Wochen
                            If chk10.Checked Then
                                txtR3.Text = sTag & " " & g_DateFunctions.GetWorkWeek(oDate)
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe wochenweise, um 1 verändern
                            oDateN = DateAdd("ww", 1, msk0.Text)

                            ' Datumseingabe für Buchungstext, wochenweise, um 1 verändern
                            oDate = DateAdd("ww", 1, oDate)
                        Loop
                    End If
                ElseIf cbo3.SelectedIndex = 1 Then ' monatlich
                    If opt0.Checked Then


                        sDate = Trim(msk2.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        Do While iDefinition <= iErg
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Monat
                            If chk10.Checked Then
                                ' Month m maps to message 242 + m, so May (5) uses message 247.
                                ' The Try discards any failure of the message lookup, so the row
                                ' is still saved with the previous text.
                                Try
                                    Select Case oDate.Month
                                        Case 1
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(243)
                                        Case 2
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(244)
                                        Case 3
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(245)
                                        Case 4
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(246)
                                        Case 5
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(247)
                                        Case 6
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(248)
                                        Case 7
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(249)
                                        Case 8
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(250)
                                        Case 9
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(251)
                                        Case 10
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(252)
                                        Case 11
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(253)
                                        Case 12
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(254)
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe monatlich, um 1 verändern
                            oDateN = DateAdd("m", iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, monatlich, um 1 verändern
                            oDate = DateAdd("m", 1, oDate)

                            iDefinition = iDefinition + 1
                        Loop
                    Else

                        sDate = Trim(msk2.Text)
                        sDateN = Trim(msk3.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        If IsDate(sDateN) Then
                            oDateEnd = CDate(sDateN)
                        End If

                        ' Same inclusive end-date rule as the weekly range loop. Here the next
                        ' date is again computed as oDateStart plus iDefinition periods, so the
                        ' counter still matters even though it does not stop the loop.
                        Do While oDateN <= oDateEnd
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Monat
                            If chk10.Checked Then
                                Try
                                    Select Case oDate.Month
                                        Case 1
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(243)
                                        Case 2
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(244)
                                        Case 3
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(245)
                                        Case 4
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(246)
                                        Case 5
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(247)
                                        Case 6
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(248)
                                        Case 7
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(249)
                                        Case 8
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(250)
                                        Case 9
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(251)
                                        Case 10
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(252)
                                        Case 11
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(253)
                                        Case 12
                                            txtR3.Text = sTag & " " & g_Messages.ShowMessage(254)
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe monatlich, um 1 verändern
                            oDateN = DateAdd("m", iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, monatlich, um 1 verändern
                            oDate = DateAdd("m", 1, oDate)
                            iDefinition = iDefinition + 1
                        Loop
                    End If
                ElseIf cbo3.SelectedIndex = 2 Then ' vierteljährig
                    If opt0.Checked Then

                        sDate = Trim(msk2.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        Do While iDefinition <= iErg
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Vierteljahr
                            If chk10.Checked Then
                                Try
                                    Select Case oDate.Month
                                        ' Quarter labels are written inline, for example month 5
                                        ' falls in Q2, so they do not depend on the message table.
                                        Case 1, 2, 3 : txtR3.Text = sTag & " " & "Q1"
                                        Case 4, 5, 6 : txtR3.Text = sTag & " " & "Q2"
                                        Case 7, 8, 9 : txtR3.Text = sTag & " " & "Q3"
                                        Case 10, 11, 12 : txtR3.Text = sTag & " " & "Q4"
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe vierteljährlich, um 1 verändern
                            oDateN = DateAdd("m", 3 * iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, vierteljährlich, um 1 verändern
                            oDate = DateAdd("m", 3, oDate)

                            iDefinition = iDefinition + 1
                        Loop
                    Else

                        sDate = Trim(msk2.Text)
                        sDateN = Trim(msk3.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        If IsDate(sDateN) Then
                            oDateEnd = CDate(sDateN)
                        End If

                        ' Quarterly date-range variant. Each step is three months from oDateStart,
                        ' and the loop ends once the computed date passes the inclusive end date.
                        Do While oDateN <= oDateEnd
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Vierteljahr
                            If chk10.Checked Then
                                Try
                                    Select Case oDate.Month
                                        Case 1, 2, 3 : txtR3.Text = sTag & " " & "Q1"
                                        Case 4, 5, 6 : txtR3.Text = sTag & " " & "Q2"
                                        Case 7, 8, 9 : txtR3.Text = sTag & " " & "Q3"
                                        Case 10, 11, 12 : txtR3.Text = sTag & " " & "Q4"
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe vierteljährlich, um 1 verändern
                            oDateN = DateAdd("m", 3 * iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, vierteljährlich, um 1 verändern
                            oDate = DateAdd("m", 3, oDate)
                            iDefinition = iDefinition + 1
                        Loop
                    End If
                ElseIf cbo3.SelectedIndex = 3 Then ' halbjährlich
                    If opt0.Checked Then

                        sDate = Trim(msk2.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        Do While iDefinition <= iErg
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Halbjahr
                            If chk10.Checked Then
                                Try
                                    Select Case oDate.Month
                                        ' Months 1 to 6 give the first semester and months 7 to 12
                                        ' the second, so a label date in August produces "
                                        ' 2.Semester".
                                        Case 1, 2, 3, 4, 5, 6 : txtR3.Text = sTag & " 1.Semester"
                                        Case 7, 8, 9, 10, 11, 12 : txtR3.Text = sTag & " 2.Semester"
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe halbjährlich, um 1 verändern
                            oDateN = DateAdd("m", 6 * iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, halbjährlich, um 1 verändern
                            oDate = DateAdd("m", 6, oDate)

                            iDefinition = iDefinition + 1
                        Loop
                    Else

                        sDate = Trim(msk2.Text)
                        sDateN = Trim(msk3.Text)
                        If IsDate(sDate) Then
                            oDateN = CDate(sDate)
                        End If
                        If IsDate(sDateN) Then
                            oDateEnd = CDate(sDateN)
                        End If

                        ' Half-yearly date-range variant, built the same way as the quarterly one
                        ' with a six-month step.
                        Do While oDateN <= oDateEnd
                            msk0.Text = Format(oDateN, globalvars.g_sDateFormat)

                            ' Buchungstext (3-fach) mit Halbjahr
                            If chk10.Checked Then
                                Try
                                    Select Case oDate.Month
                                        Case 1, 2, 3, 4, 5, 6 : txtR3.Text = sTag & " 1.Semester"
                                        Case 7, 8, 9, 10, 11, 12 : txtR3.Text = sTag & " 2.Semester"
                                    End Select
                                Catch ex As Exception
                                End Try
                            End If

                            Call R_SaveDataBook()

                            ' Datumseingabe halbjährlich, um 1 verändern
                            oDateN = DateAdd("m", 6 * iDefinition, oDateStart)

                            ' Datumseingabe für Buchungstext, halbjährlich, um 1 verändern
                            oDate = DateAdd("m", 6, oDate)
                            iDefinition = iDefinition + 1
                        Loop
                    End If
                End If

                ' Puts back the user's text so the form does not keep showing the last generated
                ' period suffix.
                txtR3.Text = sTag
            Else
                ' When chk8 is checked and lblOption.Tag is 1, nothing happens. For any other
                ' option value, the flagged rows of this standing order are removed.
                If nOptValue = 1 Then
                Else
                    Call R_DeleteBookStanding()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the standing-order rows whose inactive flag is set, for the order whose number is
    ''' held in txtR2.Tag. Val turns a non-numeric tag into 0, so the number is always embedded as a
    ''' plain numeric literal.
    ''' </summary>
    Private Sub R_DeleteBookStanding()
        Dim sSQL As String

        ' Access needs the "DELETE table.* FROM" form and a True literal. The other database types
        ' use the standard DELETE FROM and treat any non-zero flag as set.
        If g_nDatabaseType = eDatabaseType.Access Then
            sSQL = "DELETE RecurBookStanding.* " & _
                   "FROM RecurBookStanding "
            sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & Val(CStr(txtR2.Tag)) & ")"
            sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = True)) "
        Else
            sSQL = "DELETE FROM RecurBookStanding "
            sSQL = sSQL & "WHERE ((RecurBookStanding.RecurNr) = " & Val(CStr(txtR2.Tag)) & ")"
            sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> 0)) "
        End If

        ' Rows written by R_SaveDataBook carry BkgInactive = -1, which is True in Access and
        ' non-zero elsewhere, so they match this delete.
        BLLDF.ExecuteSQL(1, sSQL)
    End Sub

    ''' <summary>
    ''' Writes one RecurBookStanding row from the current form fields. It reads the entry date from
    ''' msk0 and the text from txtR3, both set by the caller for each step. It first checks for an
    ''' existing row on the same date so that no duplicate is added.
    ''' </summary>
    Private Sub R_SaveDataBook()
        Dim nOptValue As Short
        Dim dValue As Double
        Dim bPossible As Boolean
        Dim dValue1 As Double
        Dim dTempData As New DataView
        Dim sSQL As String
        Dim iBookNumber As String
        Dim iErg As Short
        Dim udtError As ErrorStruct
        Dim oField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Try
            nOptValue = F.GVal(lblOption.Tag)

            ' -1 is the value stored in BkgInactive for every row written here.
            dValue = -1

            ' When lblOption.Tag is 1, the row goes under sBookingNr with no duplicate check.
            ' Otherwise the standing-order number comes from txtR2.Tag after the check below.
            If nOptValue = 1 Then
                iBookNumber = sBookingNr
                bPossible = True
            Else
                iBookNumber = Trim(txtR2.Text)
                If g_nDatabaseType = eDatabaseType.SQLServer Then
                    sSQL = "Select RecurBookStanding.* From RecurBookStanding"
                    sSQL = sSQL & " where ((RecurBookStanding.RecurNr =" & Val(CStr(txtR2.Tag)) & ")) "
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive = 0)) "
                    ' The escaped slashes keep a literal "/" whatever the culture, so the date
                    ' text is always month/day/year. This matches CONVERT style 101 on SQL Server
                    ' and the #...# literal in Access.
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate =CONVERT(DATETIME,'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "',101))) "
                Else
                    sSQL = "Select * From RecurBookStanding"
                    sSQL = sSQL & " where (((RecurBookStanding.RecurNr =" & Val(CStr(txtR2.Tag)) & ")) "
                    ' In both versions, only rows not flagged with -1 count as existing entries
                    ' for this date.
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgInactive <> -1)) "
                    sSQL = sSQL & " AND ((RecurBookStanding.BkgEntryDate =#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#))) "
                End If
                dTempData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' An existing row for this order and date ends the method, so running the same
                ' schedule twice does not add that date again.
                If Not dTempData.Count = 0 Then
                    bPossible = True
                    Exit Sub
                Else
                    ' Hier neue Buchung speichern
                    iBookNumber = txtR2.Tag
                    nOptValue = 1
                    bPossible = True
                End If
            End If

            With oField
                ' zurückgestellte Buchung
                .SetSQLFields("BkgInactive", dValue, eFieldType.NumberInt)
                .SetSQLFields("BkgDebit", Trim(txtR0.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgCredit", Trim(txtR1.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgCCDebit", Trim(txtR9.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgCCCredit", Trim(txtR11.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgCODebit", Trim(txtR10.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgCOCredit", Trim(txtR12.Text), eFieldType.NumberCharacter)
                .SetSQLFields("BkgText", Trim(txtR3.Text), eFieldType.NumberCharacter)
                ' When chk9 is checked, the VAT base and percent are passed as the text "NULL" and
                ' the code as an empty string, so the row carries no VAT.
                If Not chk9.Checked Then
                    dValue1 = g_DataFunctions.GetValue(txtR7.Text, False)
                    .SetSQLFields("BkgVatBase", dValue1, eFieldType.NumberDouble)
                    .SetSQLFields("BkgVatCode", Trim(txtR4.Text), eFieldType.NumberCharacter)
                    .SetSQLFields("BkgVatPercent", g_DataFunctions.GetValue(lblVAT3.Tag, False), eFieldType.NumberDouble)
                Else
                    .SetSQLFields("BkgVatBase", "NULL", eFieldType.NumberDouble)
                    .SetSQLFields("BkgVatCode", "", eFieldType.NumberCharacter)
                    .SetSQLFields("BkgVatPercent", "NULL", eFieldType.NumberDouble)
                End If
                .SetSQLFields("BkgExchRate", Trim(txtR8.Text), eFieldType.NumberDouble)
                dValue1 = g_DataFunctions.GetValue(txtR13.Text, False)
                .SetSQLFields("BkgFCAmount", dValue1, eFieldType.NumberDouble)
                .SetSQLFields("BkgFCCode", Trim(Format(cbo2.Text.ToString, "{0}")), eFieldType.NumberCharacter)
                ' Falls back to today's date if msk0 does not hold a valid date.
                If IsDate(msk0.Text) Then
                    .SetSQLFields("Bkgentrydate", CDate(msk0.Text), eFieldType.Date)
                Else
                    .SetSQLFields("Bkgentrydate", Now.ToShortDateString, eFieldType.Date)
                End If
                dValue1 = g_DataFunctions.GetValue(txtR5.Text, False)
                .SetSQLFields("BkgAmount", dValue1, eFieldType.NumberDouble)
                ' CInt raises an exception for a non-numeric number, which is handled by the error
                ' branch below and no row is saved.
                .SetSQLFields("RecurNr", CInt(iBookNumber), eFieldType.NumberDouble)
                arrField = .GetSQLFields
            End With

            ' bPossible is True on every path that reaches this point, so a row is added both when
            ' either account is "DIV" and when neither is.
            If Not txtR0.Text = "DIV" And Not txtR1.Text = "DIV" Then
                If bPossible Then
                    ' neue Buchung speichern
                    BLLDF.AddData(1, arrField, "RecurBookStanding")
                End If
            Else
                BLLDF.AddData(1, arrField, "RecurBookStanding")
            End If
        Catch ex As Exception
            udtError.nErrorCode = Err.Number
            udtError.sErrorMess = Err.Description

            ' ShowErrors decides what happens next. A return of 1 ends the method quietly; any
            ' other value also shows message 1 in a box.
            iErg = ShowErrors(udtError)

            If iErg = 1 Then
            Else
                iBookNumber = g_Messages.ShowMessage(1)
                MsgBox(iBookNumber, MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the BookingTempSingle rows for the given booking number, limited to form number 1.
    ''' Returns True only if the statement ran without an exception; otherwise it returns the
    ''' Boolean default, False.
    ''' </summary>
    Private Function R_DeleteTrans(ByVal iBookNr As Integer) As Boolean
        Dim sSQL As String
        Dim bErg As Boolean
        Dim iDefinition As Short

        Try
            iDefinition = 1

            If g_nDatabaseType = eDatabaseType.Access Then
                ' Access requires the "DELETE *" form, while the other database types need plain
                ' DELETE FROM.
                sSQL = "DELETE * FROM BookingTempSingle WHERE "
            Else
                sSQL = "DELETE FROM BookingTempSingle WHERE "
            End If
            sSQL = sSQL & "((BookNr = " & iBookNr & "))"
            sSQL = sSQL & "AND ((FormNo = " & iDefinition & "))"

            BLLDF.ExecuteSQL(1, sSQL)

            bErg = True
        Catch ex As Exception

        End Try

        Return bErg
    End Function

	Private Sub tabc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabc1.KeyDown
		Try
			' The test is an exact match, so Alt alone with B, S or R switches tabs, while
			' Ctrl+Alt or Shift+Alt combinations are ignored.
			If Control.ModifierKeys = Keys.Alt Then
				Select Case e.KeyCode
					Case Keys.B
						' Suppressing the key press stops the letter from also reaching the
						' focused control.
						e.SuppressKeyPress = True
						m_index = 0
						tabc1.SelectedIndex = 0
						' The selection-changed handler is called directly with the target page as
						' sender, so its work runs even when the index was already set and the
						' event would not fire.
						tabc1_SelectedIndexChanged(tbp2, Nothing)
					Case Keys.S
						e.SuppressKeyPress = True
						m_index = 1
						tabc1.SelectedIndex = 1
						tabc1_SelectedIndexChanged(tbp3, Nothing)
					Case Keys.R
						e.SuppressKeyPress = True
						m_index = 2
						tabc1.SelectedIndex = 2
						tabc1_SelectedIndexChanged(tbp4, Nothing)
				End Select
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Keeps m_index in line with the page chosen by mouse or by any other means, not only through
	''' the Alt shortcuts above.
	''' </summary>
	Private Sub tabc1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tabc1.Selected
		Try
			m_index = e.TabPageIndex
		Catch ex As Exception
		End Try
	End Sub

End Class
