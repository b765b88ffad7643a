' Builds and then previews or prints three general ledger Crystal Reports: single booking,
' foreign-currency translation and automatic depreciation. Each routine loads a layout chosen by
' report number and fills its formula fields. Fields whose names start with "Doc" get label text;
' fields starting with "Co" go to SendValues. Each routine then merges one database table into a
' typed GLXSD dataset and binds it before showing frmPreview or printing. The translation and
' depreciation routines first stop with message 378 if their temp table is missing.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module modGLReportFunctions

    ''' <summary>
    ''' Uses layout 37, fed by the MLG001 category list. bPreview picks the modal preview over
    ''' direct printing. Unlike the other two routines, it has no table-exists guard.
    ''' </summary>
    Public Sub ShowSingleBooking(ByVal bPreview As Boolean)

        Dim cryRpt As New ReportDocument
		Dim crParams As ParameterValues = Nothing
		Dim crParam As ParameterDiscreteValue = Nothing
		Dim ds As DataSet
		Dim GLXSD1 As GLXSD
		Dim tableLogon As TableLogOnInfo
		Dim tables As Tables
		Dim dbname As String
		Dim dblocation As String
		Dim oFF As FormulaFieldDefinition
        Dim dt As DataTable = New DataTable
        Dim sSql As String = String.Empty
		Dim sCoName, sValue As String
		Dim sCoFieldNameCR, sCoFieldNameTable As String
		Dim sCoFieldValueCR As String
		Dim tmpview As Data.DataView
		Dim accview As Data.DataView

		tmpview = New Data.DataView
		accview = New Data.DataView

		GLXSD1 = New GLXSD

		ds = New DataSet("My Dataset")
		sCoName = String.Empty

		Dim sReportFile As String
        ' FileName must be set before the loop below, because FormulaFields enumerates the
        ' definition loaded from this file.
        sReportFile = GetReportFilename(37, "GLR")
		cryRpt.FileName = sReportFile

        ' Any exception in the label loop is swallowed, so the remaining formula fields keep their
        ' design-time text and the report still runs.
        Try
			' Fills sReportVars, which the title lookup below indexes, so it must run before the
			' loop.
			LoadReportArrays1()
			For Each oFF In cryRpt.DataDefinition.FormulaFields
				Dim sTempName As String
				sTempName = oFF.Name
				sCoFieldNameTable = Mid(sTempName, 3, Len(sTempName) - 3)
				sCoFieldNameCR = Left(sTempName, 14)

				'================================================================================================================
				If Left(sTempName, 3) = "Doc" Then

					'DOCUMENT FIELDS
					sValue = String.Empty
					' The title comes from row 82 of sReportVars. Any other Doc field is looked up
					' by name, and a failure or Nothing becomes an empty string.
					Select Case sTempName
						Case "Doc_Label_Title"
							sValue = sReportVars(82, 2) ' Single Booking
						Case Else
							Try
								sValue = ShowReportLabels(sTempName, 1, 3)
								If sValue Is Nothing Then sValue = String.Empty
							Catch exc As Exception
								sValue = ""
							End Try

					End Select

					' Crystal formula text needs a string literal, so the value is quoted after
					' F.CheckForQuote. An empty value leaves the designed formula untouched.
					If sValue.Length > 0 Then
						oFF.Text = "'" & F.CheckForQuote(sValue) & "'"
					End If

					'================================================================================================================
				ElseIf Left(sTempName, 2) = "Co" Then
					SendValues(oFF, 3)

				End If

			Next

		Catch ex As Exception

		End Try

		Try


            ' Get the General Ledger Categories 
            sSql = "Select Chanum, Chatext, ChaType From MLG001 order by ChaType"
            ' The table is renamed to MLG001 so Merge matches the GLXSD table of that name.
            ' MissingSchemaAction.Ignore drops columns the typed schema lacks.
            dt = BLLDF.ExecuteDataTable(1, sSql)
            dt.TableName = "MLG001"

            'keep the table name so that the DataSet has the proper headers 
            GLXSD1.Merge(dt, True, MissingSchemaAction.Ignore)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.APP_NET_TITLE)
        Finally
            dt = Nothing
        End Try

		Try

			' Must follow the merge, or the report would bind to an empty dataset.
			cryRpt.SetDataSource(GLXSD1)

		Catch exc As Exception
			MsgBox(exc.Message, MsgBoxStyle.Exclamation, globalvars.APP_NET_TITLE)

		End Try

		Try
			If bPreview Then
				frmPreview.crview.ReportSource = cryRpt
				' ShowDialog blocks until the user closes the preview; the form is disposed only
				' afterwards.
				frmPreview.ShowDialog()
				frmPreview.Dispose()

			Else
				' Prints one copy, uncollated. Start and end pages of 0 ask Crystal for all pages.
				cryRpt.PrintToPrinter(1, False, 0, 0)

			End If

		Catch exc As Exception
			' After message 339 the Exit Sub still runs the Finally block, so the report is closed
			' and temp tables cleared either way.
			MsgBox(g_Messages.ShowMessage(339), vbInformation, globalvars.APP_NET_TITLE)
			Exit Sub
		Finally
			' The key is the company number with "7" appended, for example company 12 gives "127".
			g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
			cryRpt.Close()
			cryRpt.Dispose()
		End Try

		cryRpt = Nothing

	End Sub

    ''' <summary>
    ''' Uses layout 22, fed by TempFCTrans, with the accounting period printed in the header.
    ''' </summary>
    Public Sub ShowFCTranslation(ByVal bPreview As Boolean)

        Dim cryRpt As New ReportDocument
		Dim crParams As ParameterValues = Nothing
		Dim crParam As ParameterDiscreteValue = Nothing
		Dim ds As DataSet
		Dim GLXSD1 As GLXSD
		Dim tableLogon As TableLogOnInfo
		Dim tables As Tables
		Dim dbname As String
		Dim dblocation As String
		Dim oFF As FormulaFieldDefinition
        Dim dt As DataTable = New DataTable
        Dim sSql As String = String.Empty
		Dim sPrefix As String
		Dim sCoName, sDateFrom, sDateTo, sValue As String
		Dim sCoFieldNameCR, sCoFieldNameTable As String
		Dim sCoFieldValueCR As String
		Dim tmpview As Data.DataView
		Dim accview As Data.DataView

		tmpview = New Data.DataView
		accview = New Data.DataView

		GLXSD1 = New GLXSD

		ds = New DataSet("My Dataset")
		sCoName = String.Empty
		sDateFrom = String.Empty
		sDateTo = String.Empty

		' Without TempFCTrans there is no data to show, so the user gets message 378 before any
		' report work starts.
		If BLLDF.TableExists(1, "TempFCTrans") = False Then
			sValue = g_Messages.ShowMessage(378)
			MsgBox(sValue, MsgBoxStyle.Information, "")
			Exit Sub
		End If


		Dim sReportFile As String
        sReportFile = GetReportFilename(22, "GLR")
		' The period comes from the current or the previous fiscal calendar, depending on
		' g_nActYearCurrent, and is formatted with g_sDateFormat.
		If globalVarsGL.g_nActYearCurrent = True Then
			sDateFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
			sDateTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
		Else
			sDateFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
			sDateTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
		End If

		cryRpt.FileName = sReportFile

		Try
			' Only languages 1 and 4 load label arrays here. For other languages, sReportVars
			' holds whatever an earlier load left.
			Select Case globalvars.g_nLangNr
				Case 1
					LoadReportArraysE(1, 0)
				Case 2
				Case 3
				Case 4
					' reset nReportPtrs so LoadReports2 works
					nReportPtrs = Nothing
					LoadReportArrays1()
				Case 5
				Case 6
			End Select

			For Each oFF In cryRpt.DataDefinition.FormulaFields
				Dim sTempName As String
				sTempName = oFF.Name
				sCoFieldNameTable = Mid(sTempName, 3, Len(sTempName) - 3)
				sCoFieldNameCR = Left(sTempName, 14)

				'================================================================================================================
				If Left(sTempName, 3) = "Doc" Then

					'DOCUMENT FIELDS
					sValue = String.Empty
					Select Case sTempName
						Case "Doc_Label_Title"
							' Language 1 finds the title through pointer nReportPtrs(1), and
							' language 4 uses fixed row 52. Other languages leave it empty, so the
							' designed title stays.
							Select Case globalvars.g_nLangNr
								Case 1
									sValue = sReportVars(nReportPtrs(1), 2) ' Translation
								Case 2
								Case 3
								Case 4
									sValue = sReportVars(52, 2)
								Case 5
								Case 6
							End Select
						Case "Doc_Acc_Start_Date"
							sValue = sDateFrom
						Case "Doc_Acc_End_Date"
							sValue = sDateTo
						Case "Doc_Date_Time"
							' Shows the current date and time joined by " / ", for example a short
							' date, then a long time.
							sValue = Format$(Now, "Short Date") & " / " & Format$(Now, "Long Time")
						Case Else
							Try
								sValue = ShowReportLabels(sTempName, 1, 3)
								If sValue Is Nothing Then sValue = String.Empty
							Catch exc As Exception
								sValue = ""
							End Try

					End Select

					If sValue.Length > 0 Then
						oFF.Text = "'" & F.CheckForQuote(sValue) & "'"
					End If

					'================================================================================================================
				ElseIf Left(sTempName, 2) = "Co" Then
					SendValues(oFF, 3)

				End If

			Next

		Catch ex As Exception

		End Try

		Try

			' Database type 1 gets the dbo-qualified, bracketed name; every other type queries the
			' bare table name.
			If g_nDatabaseType = 1 Then
				sSql = "Select * From dbo.[TempFCTrans]"
			Else
				sSql = "Select * From TempFCTrans"
			End If

			dt = BLLDF.ExecuteDataTable(1, sSql)
			dt.TableName = "TempFCTrans"

			'keep the table name so that the DataSet has the proper headers 
			GLXSD1.Merge(dt, True, MissingSchemaAction.Ignore)

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.APP_NET_TITLE)
		Finally
			dt = Nothing
		End Try

		Try

			' Binding errors are ignored silently here, whereas ShowSingleBooking reports them in
			' a message box.
			cryRpt.SetDataSource(GLXSD1)

		Catch exc As Exception

		End Try

		Try
			If bPreview Then
				frmPreview.crview.ReportSource = cryRpt
				frmPreview.ShowDialog()
				frmPreview.Dispose()

			Else
				cryRpt.PrintToPrinter(1, False, 0, 0)

			End If

		Catch exc As Exception
			MsgBox(g_Messages.ShowMessage(339), vbInformation, globalvars.APP_NET_TITLE)
			Exit Sub
		Finally
			cryRpt.Close()
			cryRpt.Dispose()
		End Try

		cryRpt = Nothing

	End Sub

	''' <summary>
	''' Uses layout 21, fed by TempDepr, and needs the same existence guard as the translation
	''' report.
	''' </summary>
	Public Sub ShowAutoDepre(ByVal bPreview As Boolean)

		Dim cryRpt As New ReportDocument
		Dim crParams As ParameterValues = Nothing
		Dim crParam As ParameterDiscreteValue = Nothing
		Dim ds As DataSet
		Dim GLXSD1 As GLXSD
		Dim tableLogon As TableLogOnInfo
		Dim tables As Tables
		Dim dbname As String
		Dim dblocation As String
		Dim oFF As FormulaFieldDefinition
        Dim dt As DataTable = New DataTable
        Dim sSql As String = String.Empty
		Dim sPrefix As String
		Dim sCoName, sDateFrom, sDateTo, sValue As String
		Dim sCoFieldNameCR, sCoFieldNameTable As String
		Dim sCoFieldValueCR As String
		Dim tmpview As Data.DataView
		Dim accview As Data.DataView

		tmpview = New Data.DataView
		accview = New Data.DataView

		GLXSD1 = New GLXSD

		ds = New DataSet("My Dataset")
		sCoName = String.Empty
		sDateFrom = String.Empty
		sDateTo = String.Empty

		If BLLDF.TableExists(1, "TempDepr") = False Then
			sValue = g_Messages.ShowMessage(378)
			MsgBox(sValue, MsgBoxStyle.Information, "")
			Exit Sub
		End If


		Dim sReportFile As String
		sReportFile = GetReportFilename(21, "GLR")
		cryRpt.FileName = sReportFile

		Try
			' Loaded for every language here, unlike the per-language switch in ShowFCTranslation.
			LoadReportArrays1()
			For Each oFF In cryRpt.DataDefinition.FormulaFields
				Dim sTempName As String
				sTempName = oFF.Name
				sCoFieldNameTable = Mid(sTempName, 3, Len(sTempName) - 3)
				sCoFieldNameCR = Left(sTempName, 14)

				'================================================================================================================
				If Left(sTempName, 3) = "Doc" Then

					'DOCUMENT FIELDS
					sValue = String.Empty
					Select Case sTempName
						Case "Doc_Label_Title"
							' The title is read through nReportPtrs(1), so it depends on the
							' pointer array that LoadReportArrays1 sets up.
							sValue = sReportVars(nReportPtrs(1), 2) ' Translation
						Case "Doc_Acc_Start_Date"
							' sDateFrom and sDateTo are never assigned in this routine, so both
							' date fields stay empty and keep their designed text.
							sValue = sDateFrom
						Case "Doc_Acc_End_Date"
							sValue = sDateTo
						Case "Doc_Date_Time"
							sValue = Format$(Now, "Short Date") & " / " & Format$(Now, "Long Time")
						Case Else
							Try
								sValue = ShowReportLabels(sTempName, 1, 3)
								If sValue Is Nothing Then sValue = String.Empty
							Catch exc As Exception
								sValue = ""
							End Try
					End Select

					If sValue.Length > 0 Then
						oFF.Text = "'" & F.CheckForQuote(sValue) & "'"
					End If

					'================================================================================================================
				ElseIf Left(sTempName, 2) = "Co" Then
					SendValues(oFF, 3)

				End If

			Next

		Catch ex As Exception

		End Try

		Try

            ' The bare table name is used whatever the database type.
            sSql = "Select * From TempDepr"
			dt = BLLDF.ExecuteDataTable(1, sSql)
			dt.TableName = "TempDepr"

			'keep the table name so that the DataSet has the proper headers 
			GLXSD1.Merge(dt, True, MissingSchemaAction.Ignore)

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.APP_NET_TITLE)
		Finally
			dt = Nothing
		End Try

		Try

			cryRpt.SetDataSource(GLXSD1)

		Catch exc As Exception

		End Try

		Try
			If bPreview Then
				frmPreview.crview.ReportSource = cryRpt
				frmPreview.ShowDialog()
				frmPreview.Dispose()

			Else
				cryRpt.PrintToPrinter(1, False, 0, 0)

			End If

		Catch exc As Exception
			MsgBox(g_Messages.ShowMessage(339), vbInformation, globalvars.APP_NET_TITLE)
			Exit Sub
		Finally
			' Clears the same company-plus-"7" temp tables as the single booking report, even
			' after a print failure.
			g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")
			cryRpt.Close()
			cryRpt.Dispose()
		End Try

		cryRpt = Nothing

	End Sub

End Module
