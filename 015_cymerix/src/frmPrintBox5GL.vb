''' <summary>
''' Runs an unbalanced-entries report dialog and builds the staging tables for it. Each button click
''' is routed through one handler that picks a report number, a printer option and an optional
''' output file, then calls modGLReportFunctions.ShowUnbalanced. The bBusy flag drops clicks that
''' arrive while a run is in progress. CreateSQL1, CreateSQL2 and CreateSQL3 form a chain: the first
''' sums debits and credits per voucher and transaction from MLG005T and MLG005 into a table. The
''' second keeps the groups whose sums differ, reading a table named Unbal1. The third copies the
''' matching detail lines, reading a table named Unbal2.
''' </summary>
Public Class frmPrintBox5GL

	''' <summary>
	''' Set at the start of a run and cleared at its end, so a second click during a report does
	''' nothing.
	''' </summary>
	Private bBusy As Boolean

	Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd4.Click, cmd1.Click, cmd3.Click, cmd2.Click, cmd0.Click, cmd5.Click

        ' The Select below acts on values 0 to 5, matching the six buttons; cmd2 closes the form
        ' instead of printing.
        Dim iCase As Short = CShort(F.GVal(CStr(sender.name)))
		Dim iPrinterAlt As Short = 0
		Dim iReportNr As Short
		Dim sFile As String = String.Empty

		Try
			If bBusy Then
				Exit Sub
			Else
				bBusy = True
			End If
		
			Me.Cursor = Cursors.WaitCursor

			Select Case iCase
				Case 0, 1, 3, 4, 5

					' Maps buttons to report numbers. cmd3 gives report 4, and both cmd4 and cmd5
					' give report 3. Only cmd4 and cmd5 build an output file path, and they differ
					' only in iPrinterAlt (1 versus 0).
					Select Case iCase
						Case 0
							iReportNr = 1
						Case 1
							iReportNr = 2
						Case 3
                            iReportNr = 4
                        Case 4
                            iReportNr = 3
                            iPrinterAlt = 1
                            ' The file name is the LLTempPath setting, trimmed, followed by the
                            ' form caption. An empty setting leaves just the caption.
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sFile = sExcelFilesGL & Me.Text
                        Case 5
                            iReportNr = 3
                            iPrinterAlt = 0
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sFile = sExcelFilesGL & Me.Text
                    End Select

                    Try
                        Call modGLReportFunctions.ShowUnbalanced(iReportNr, iPrinterAlt, sFile)
                    Catch ex As Exception
                        ' A failure inside the report call shows message 389 here, so it never
                        ' reaches the outer handler.
                        MsgBox(g_Messages.ShowMessage(389), MsgBoxStyle.Information, Me.Text)
                    End Try
                Case 2
                    Me.Close()

            End Select
            Me.Cursor = Cursors.Default

            bBusy = False
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmPrintBox5GL_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

	Private Sub frmPrintBox5GL_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
			Me.Close()
		End If
	End Sub
	
	Private Sub frmPrintBox5GL_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            If globalvars.g_bLngFileOK Then
                modCCGL.ShowLabelsGL(Me)
            End If
        Catch ex As Exception
        End Try
	End Sub


    Function CreateSQL1(ByVal sWhat As String) As Boolean
        Try
            Dim sSQLString As String

            ' Doubling "]" keeps the table name inside the bracketed identifier used in every
            ' statement below.
            sWhat = Replace(sWhat, "]", "]]")

            ' Groups rows by voucher and transaction number, leaving out voucher 0, and creates
            ' the target table. Rows from MLG005T are tagged Source 0 and rows from MLG005 are
            ' tagged Source 1.
            sSQLString = "SELECT DISTINCTROW MLG005T.Bkgvoucher, " & _
                  "Sum(MLG005T.BkgamountDebit) AS SumOfBkgamountDebit, " & _
                  "Sum(MLG005T.BkgamountCredit) AS SumOfBkgamountCredit, " & _
                  "MLG005T.BkgTranNr, 0 AS Source " & _
                  "INTO [" & sWhat & "] " & _
                  "From MLG005T " & _
                  "GROUP BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr, 0 " & _
                  "Having (((MLG005T.Bkgvoucher) <> 0)) ORDER BY MLG005T.Bkgvoucher, MLG005T.BkgTranNr;"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            sSQLString = "INSERT INTO [" & sWhat & "] ( Bkgvoucher, SumOfBkgamountDebit, SumOfBkgamountCredit, BkgTranNr, Source ) " & _
                  "SELECT DISTINCTROW MLG005.Bkgvoucher, " & _
                  "Sum(MLG005.BkgamountDebit) AS SumOfBkgamountDebit, " & _
                  "Sum(MLG005.BkgamountCredit) AS SumOfBkgamountCredit, " & _
                  "MLG005.BkgTranNr, 1 AS Source " & _
                  "From MLG005 " & _
                  "GROUP BY MLG005.Bkgvoucher, MLG005.BkgTranNr, 1 " & _
                  "Having (((MLG005.Bkgvoucher) <> 0)) ORDER BY MLG005.Bkgvoucher, MLG005.BkgTranNr;"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            ' Any sum that comes back Null is set to 0, so the difference test in CreateSQL2
            ' compares numbers rather than Nulls.
            sSQLString = "UPDATE [" & sWhat & "] SET [" & sWhat & "].SumOfBkgamountDebit = 0 " & _
                  "WHERE ((([" & sWhat & "].SumOfBkgamountDebit) Is Null));"
            Call BLLDF.ExecuteSQL(1, sSQLString)

            sSQLString = "UPDATE [" & sWhat & "] SET [" & sWhat & "].SumOfBkgamountCredit = 0 " & _
                  "WHERE ((([" & sWhat & "].SumOfBkgamountCredit) Is Null));"
            Call BLLDF.ExecuteSQL(1, sSQLString)


            ' Returns True only when every statement has run; an exception falls through and the
            ' function returns the default, False.
            Return True

        Catch ex As Exception

        End Try

    End Function

    Function CreateSQL2(ByVal sWhat As String) As Boolean

        Dim sSQLString As String
        Dim sng As String

        Try
            ' Tolerance for the imbalance test. For example, debit 100.5 and credit 100 gives 0.5
            ' and the group is kept, while 100.0004 and 100 gives 0.0004 and it is dropped.
            sng = "0.001"

            sWhat = Replace(sWhat, "]", "]]")

            sSQLString = "SELECT DISTINCTROW [Unbal1].Bkgvoucher, " & _
                  "[Unbal1].BkgTranNr, " & _
                  "[Unbal1].SumOfBkgamountDebit, " & _
                  "[Unbal1].SumOfBkgamountCredit, [Unbal1].Source " & _
                  "INTO [" & sWhat & "] " & _
                  "From [Unbal1] " & _
                  "WHERE (((Abs(([SumOfBkgamountDebit]-[SumOfBkgamountCredit])))>=" & _
                  sng & "));"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            Return True
        Catch ex As Exception

        End Try

    End Function

    Function CreateSQL3(ByVal sWhat As String) As Boolean
        Try
            Dim sSQLString As String

            sWhat = Replace(sWhat, "]", "]]")

            ' Detail lines from MLG005 whose voucher and transaction pair is in Unbal2 are copied,
            ' carrying that pair's Source tag.
            sSQLString = "SELECT MLG005.*, [Unbal2].Source " & _
                  "INTO [" & sWhat & "] " & _
                  "FROM [Unbal2] INNER JOIN MLG005 ON ([Unbal2].BkgTranNr = MLG005.BkgTranNr) AND ([Unbal2].Bkgvoucher = MLG005.Bkgvoucher);"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            ' Lines with an empty or Null account number are added even when their voucher is
            ' balanced. NOT EXISTS skips those already copied through the join above.
            sSQLString = "INSERT INTO [" & sWhat & "] " & _
                          "SELECT MLG005.* " & _
                          "FROM MLG005 WHERE (len(MLG005.Bkgacctnum)=0 OR MLG005.Bkgacctnum is null ) " & _
                          "AND NOT EXISTS (SELECT 1 FROM [Unbal2] WHERE [Unbal2].BkgTranNr = MLG005.BkgTranNr AND [Unbal2].Bkgvoucher = MLG005.Bkgvoucher);"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            ' The same two steps are repeated for MLG005T, so the result holds lines from both
            ' tables.
            sSQLString = "INSERT INTO [" & sWhat & "] " & _
                            "SELECT MLG005T.*, [Unbal2].Source " & _
                            "FROM [Unbal2] INNER JOIN MLG005T ON ([Unbal2].BkgTranNr = MLG005T.BkgTranNr) AND ([Unbal2].Bkgvoucher= MLG005T.Bkgvoucher);"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            sSQLString = "INSERT INTO [" & sWhat & "] " & _
                          "SELECT MLG005T.* " & _
                          "FROM MLG005T WHERE (len(MLG005T.Bkgacctnum)=0 OR MLG005T.Bkgacctnum is null) " & _
                          "AND NOT EXISTS (SELECT 1 FROM [Unbal2] WHERE [Unbal2].BkgTranNr = MLG005T.BkgTranNr AND [Unbal2].Bkgvoucher = MLG005T.Bkgvoucher);"

            Call BLLDF.ExecuteSQL(1, sSQLString)

            Return True

        Catch ex As Exception

        End Try

    End Function

End Class
