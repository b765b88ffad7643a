''' <summary>
''' Features > Account Ledger: the accounts of MLG001 to pick from; Search lists the picked account's
''' bookings in the date range from MLG005, with the trial bookings of MLG005T (QMLG005wT) when chk0
''' is ticked, their balance and count, a G/L list page (g_PageCounterGL) at a time.
''' </summary>
Public Class frmLedger
	Private dt As DataTable, nPage As Integer

	Private Sub frmLedger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		For Each r As DataRow In BLLDF.ExecuteDataTable(1, "SELECT Chanum, Chatext FROM MLG001 ORDER BY Chanum").Rows
			lst0.Items.Add(r("Chanum").ToString & " " & r("Chatext").ToString)
		Next
		grd.ReadOnly = True : grd.AllowUserToAddRows = False
		lblCount.Text = "" : lblPage.Text = "" : lblBalance.Text = ""
	End Sub

	Private Sub lst0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst0.SelectedIndexChanged
		txt0.Text = Split(lst0.Text, " ")(0)
	End Sub

	Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
		DateLookup(If(sender Is lkp0, msk0, msk1))
	End Sub

	''' <summary>
	''' cmd1 searches, cmd2 and cnd3 show the previous and the next page; they keep the dialog open.
	''' </summary>
	Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, cmd2.Click, cnd3.Click
		Dim nPageSize As Integer = globalvars.g_PageCounterGL
		If sender Is cmd1 Then
			Dim lstParams As New List(Of System.Data.Common.DbParameter) From {fennoNex.DbCompanyHelperDA.CreateParameter("Acct", DbType.String, Trim(txt0.Text), ParameterDirection.Input)}
			Dim sSQL As String = "SELECT BkgacctnumOpp AS [Account Opposite], Bkgentrydate AS [Booking Date], Bkgvoucher AS Voucher, Bkgvouchergr AS [Voucher Group], " &
				"Bkgvoudate AS [Voucher Date], Bkgtext AS [Text], BkgamountDebit AS [Debit Amount], BkgamountCredit AS [Credit Amount] FROM "
			If chk0.Checked Then CreateTableMLG005wT()
			sSQL &= If(chk0.Checked, "QMLG005wT", "MLG005") & " WHERE Bkgacctnum = ?"
			For Each m As MaskedTextBox In {msk0, msk1}
				If IsDate(m.Text) Then
					sSQL &= If(m Is msk0, " AND Bkgentrydate >= ?", " AND Bkgentrydate <= ?")
					lstParams.Add(fennoNex.DbCompanyHelperDA.CreateParameter(m.Name, DbType.Date, CDate(m.Text), ParameterDirection.Input))
				End If
			Next
			dt = fennoNex.DbCompanyHelperDA.ExecuteTable(CommandType.Text, sSQL & " ORDER BY Bkgentrydate, Bkgvoucher, BkgTranNr", lstParams.ToArray)
			nPage = 0
			lblCount.Text = dt.Rows.Count
			lblBalance.Text = Format(dt.Rows.Cast(Of DataRow).Sum(Function(r) F.GVal(r(6)) - F.GVal(r(7))), "Standard")
		ElseIf dt IsNot Nothing Then
			nPage = Math.Max(0, Math.Min(nPage + If(sender Is cnd3, 1, -1), (dt.Rows.Count - 1) \ nPageSize))
		Else
			Exit Sub
		End If
		Dim pg As DataTable = dt.Clone
		For Each r As DataRow In dt.Rows.Cast(Of DataRow).Skip(nPage * nPageSize).Take(nPageSize)
			pg.ImportRow(r)
		Next
		grd.DataSource = pg
		For Each i As Integer In {1, 4, 6, 7}
			grd.Columns(i).DefaultCellStyle.Format = If(i < 6, globalvars.g_sDateFormat, "N2")
		Next
		lblPage.Text = nPage + 1 & " / " & Math.Max(1, (dt.Rows.Count + nPageSize - 1) \ nPageSize)
	End Sub

	''' <summary>
	''' Handles Report &gt; Ledger (mnu1_0), whatever the handler name says.
	''' </summary>
	Private Sub mnu0_0_Click(sender As Object, e As EventArgs) Handles mnu1_0.Click
		Try
			Cursor = Cursors.WaitCursor
			frmPrintBox4GL.ShowDialog()
			frmPrintBox4GL.Dispose()
		Catch ex As Exception
			MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			' In Finally, so the cursor resets even when the dialog throws.
			Cursor = Cursors.Default
		End Try
	End Sub
End Class
