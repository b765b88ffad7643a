' A print dialog for a general-ledger budget report. Radio buttons and a checkbox choose one of
' report numbers 32 to 35, and the form shows that report's template filename. When a button is
' pressed, the number goes to ShowBudget with a preview mode and, where needed, a spreadsheet
' path. A shared bBusy flag makes the button, checkbox and option handlers ignore clicks while a
' report runs. The year combo, filled on load from the ledger calendar globals, overrides the
' default year in CreateSQL and CreatetblTemp. Option Compare Text makes this file's string
' comparisons, such as the year check against the combo text, case-insensitive.
Option Compare Text

Public Class frmPrintBox7GL
    ''' <summary>
    ''' Set while a button's report runs, so the handlers below return at once. It is cleared on
    ''' both the normal path and the exception path, so a failed report does not lock the form.
    ''' </summary>
    Dim bBusy As Boolean
    Dim nOption As Short
    ''' <summary>
    ''' Report number: 32 by default, 33 when opt0 is selected and chk0 is checked, 34 for opt1 and
    ''' 35 for opt2. GetTemplate and ShowBudget both read it.
    ''' </summary>
    Dim m_nReportNr As Short

    Private Sub frmPrintBox7GL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            Me.Cursor = Cursors.Default
        Catch exc As Exception
        End Try
    End Sub

    Private Sub frmPrintBox7GL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmPrintBox7GL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The number is set here because setting opt0.Checked from code does not raise its
            ' Click handler. Without it, the first template label and report would not match the
            ' default option.
            m_nReportNr = 32
            opt0.Checked = True

            GetTemplate()

            If (globalvars.g_bLngFileOK = True) Then
                ShowLabelsGL(Me)
            End If

            LoadcboTable()

        Catch exc As Exception
        End Try
    End Sub

    Private Sub GetTemplate()
        Try
            ' Any exception leaves the previous label text unchanged.
            Me.lblTemplate.Text = LCase(GetReportFilename(m_nReportNr, "GLR"))

        Catch exc As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click
        ' The case below is picked by a number taken from the sender's name through F.GVal, so
        ' renaming a control changes which case runs.
        Dim nNumber As Short = CShort(F.GVal(CStr(sender.name)))
        Dim nPreview As Short = Nothing
        Dim nType As Short = 0
        Dim sExcelPath As String = ""

        Try
            If (bBusy = True) Then
                Exit Sub
            ElseIf (bBusy = False) Then
                bBusy = True
            End If

            Cursor = Cursors.WaitCursor

            ' cmd0, cmd1 and cmd3 give preview modes 1, 2 and 4. cmd4 and cmd5 both use mode 3,
            ' with type 1 or 0, and a spreadsheet path. cmd2 only closes the form.
            Select Case nNumber
                Case 0, 1, 3, 4, 5
                    Select Case nNumber
                        Case 0
                            nPreview = 1
                        Case 1
                            nPreview = 2
                        Case 3
                            nPreview = 4
                        Case 4
                            nPreview = 3
                            nType = 1
                            ' The path is the LLTempPath profile setting joined directly to the
                            ' form caption, with no separator added, so the setting must end with
                            ' one. The shared sExcelFilesGL is overwritten here.
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sExcelPath = sExcelFilesGL & Me.Text
                        Case 5
                            nPreview = 3
                            nType = 0
                            sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                            sExcelPath = sExcelFilesGL & Me.Text
                    End Select

                    Call ShowBudget(nPreview, m_nReportNr, nType, sExcelPath)

                Case 2
                    Me.Close()

            End Select

            Cursor = Cursors.Default
            bBusy = False
        Catch exc As Exception
            Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk0.Click
        Dim Index As Short = CShort(F.GVal(CStr(sender.name)))

        Try
            If (bBusy = True) Then
                Exit Sub
            ElseIf (bBusy = False) Then
                Select Case Index
                    Case 0
                        ' The checkbox is found by name inside grp0's controls, so chk0 must stay
                        ' in that group. The checkbox only switches between 32 and 33, because
                        ' option handling disables it for reports 34 and 35.
                        If CType(Me.Controls.Item("grp0").Controls.Item("chk" & CStr(Index)), CheckBox).Checked = True Then
                            m_nReportNr = 33
                        Else
                            m_nReportNr = 32
                        End If

                        GetTemplate()
                End Select
            End If
        Catch exc As Exception

        End Try
    End Sub

    Private Sub opt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt0.Click, opt1.Click, opt2.Click
        Dim Index As Short = CShort(F.GVal(CStr(sender.name)))

        Try
            If (bBusy = True) Then
                Exit Sub
            ElseIf (bBusy = False) Then
                ' opt0 re-enables the checkbox and takes 32 or 33 from its state. The other
                ' options disable it but leave its checked state, which only counts again once
                ' opt0 is chosen.
                Select Case Index
                    Case 0
                        Me.chk0.Enabled = True
                        m_nReportNr = 32

                        If (Me.chk0.Checked = True) Then
                            m_nReportNr = 33
                        End If

                    Case Else
                        Me.chk0.Enabled = False

                        If (Index = 1) Then
                            m_nReportNr = 34
                        Else
                            m_nReportNr = 35
                        End If
                End Select

                GetTemplate()
            End If

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The untyped parameter shadows the form field, so the caller's value picks the query. Numbers
    ''' other than 32 and 33 return an empty string.
    ''' </summary>
    Public Function CreateSQL(ByVal m_nReportNr) As String
        Dim sSQL As String = String.Empty
        Dim sActYear As String
        Dim sPrevYear As String

        Try
            ' When the actual year is not current, both years shift back one, to the previous and
            ' pre-previous years.
            If (globalVarsGL.g_nActYearCurrent = True) Then
                sActYear = globalVarsGL.g_sActYear
                sPrevYear = globalVarsGL.g_sPrevYear
            Else
                sActYear = globalVarsGL.g_sPrevYear
                sPrevYear = globalVarsGL.g_sPrevPrevYear
            End If


            Try
                ' A combo year that differs from the default replaces it, with the previous year
                ' one less: a combo value of N gives N and N-1. Val turns non-numeric text into 0.
                If (sActYear <> Trim(cbo0.Text)) Then
                    sActYear = Val(cbo0.Text)
                    sPrevYear = Val(cbo0.Text) - 1
                End If
            Catch
            End Try

            Select Case m_nReportNr
                Case 32
                    sSQL = "SELECT BudgetAcctNum AS Bkgacctnum, BudgetAmount AS [Current], 0 AS [Previous] FROM dbo.Budget WHERE YEAR(BudgetPeriod)=" & sActYear
                Case 33
                    ' With no previous year, report 33 falls back to the report 32 query.
                    ' Otherwise the query has no WHERE clause. Each Budget row puts its amount in
                    ' Current or Previous by year, so rows from any other year carry zero in both.
                    If Len(sPrevYear) = 0 Then
                        sSQL = "SELECT BudgetAcctNum AS Bkgacctnum, BudgetAmount AS [Current], 0 AS [Previous] FROM dbo.Budget WHERE YEAR(BudgetPeriod)=" & sActYear
                    Else
                        sSQL = "SELECT BudgetAcctNum AS BkgAcctNum, CASE Year(BudgetPeriod) WHEN " & sActYear & " THEN BudgetAmount ELSE 0 END AS [Current], " & _
                            "Case Year(BudgetPeriod) WHEN " & sPrevYear & " then BudgetAmount ELSE 0 END As Previous FROM dbo.Budget "
                    End If

            End Select

        Catch exc As Exception
        Finally
            ' Assigned in Finally, so the result is the empty string if building fails.
            CreateSQL = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Unlike CreateSQL, the combo override keeps the raw combo text as the actual year. The
    ''' previous-year insert is controlled by the form's m_nReportNr field, not by nReportNr.
    ''' </summary>
    Public Sub CreatetblTemp(ByVal nReportNr As Short)
        Dim sActYear As String
        Dim sPrevYear As String
        Dim sTableName As String
        Dim sSQL As String

        Try
            If (globalVarsGL.g_nActYearCurrent = True) Then
                sActYear = globalVarsGL.g_sActYear
                sPrevYear = globalVarsGL.g_sPrevYear
            Else
                sActYear = globalVarsGL.g_sPrevYear
                sPrevYear = globalVarsGL.g_sPrevPrevYear
            End If

            Try
                If (sActYear <> Trim(cbo0.Text)) Then
                    sActYear = cbo0.Text
                    sPrevYear = Val(cbo0.Text) - 1
                End If
            Catch
            End Try

            sTableName = "TempBudget1"
            ' The CREATE statement uses the name that CreateTemporaryTable returns, so any change
            ' it makes to the requested name carries through. The SQL uses COUNTER, TEXT and
            ' DOUBLE types.
            sTableName = CreateTemporaryTable(sTableName, 7, "")

            'create temporary table
            sSQL = "CREATE TABLE " & sTableName & " (Nr COUNTER, BkgAcctnum TEXT(10), [Current] DOUBLE, [Previous] DOUBLE)"
            Call BLLDF.ExecuteSQL(1, sSQL)

            'Fill temporary table with actual data from Budget
            sSQL = "INSERT INTO " & sTableName & " ( Bkgacctnum, [Current], Previous ) SELECT Budget.BudgetAcctNum, " & _
                "Sum(Budget.BudgetAmount) AS [Current], 0 AS Previous From Budget GROUP BY Budget.BudgetAcctNum, 0, Year([BudgetPeriod]) Having " & _
                "(((Year([BudgetPeriod])) = " & sActYear & ")) ORDER BY Budget.BudgetAcctNum;"

            ' Adds one row per account, summed over the actual year, with Previous set to 0.
            Call BLLDF.ExecuteSQL(1, sSQL)

            'Fill temporary table with previous data from Budget
            If m_nReportNr = 33 Then
                ' Previous-year totals are added as separate rows rather than merged. An account
                ' with 100 this year and 80 last year gives rows (100, 0) and (0, 80), so readers
                ' of the table must sum per account.
                sSQL = "INSERT INTO " & sTableName & " ( Bkgacctnum, [Current], Previous ) SELECT Budget.BudgetAcctNum, " & _
                    "0 AS [Current], Sum(Budget.BudgetAmount) AS Previous From Budget GROUP BY Budget.BudgetAcctNum, 0, Year([BudgetPeriod]) Having " & _
                    "(((Year([BudgetPeriod])) = " & sPrevYear & ")) ORDER BY Budget.BudgetAcctNum;"

                Call BLLDF.ExecuteSQL(1, sSQL)
            End If

        Catch exc As Exception

        End Try
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click
        Dim mT As TextBox = CType(sender, TextBox)

        Try
            ' bSelect limits select-all to the first click after focus arrives. Leave resets it
            ' for the next visit.
            If bSelect = False Then
                Dim str As String = mT.SelectedText
                If str.Trim.Length = 0 Then
                    mT.SelectAll()
                    bSelect = True
                End If
            End If
        Catch exc As Exception
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus
        Try
            CType(sender, TextBox).SelectAll()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave
        Try
            bSelect = False
        Catch exc As Exception
        End Try
    End Sub

    Private Sub LoadcboTable()
        Dim nYear As Double
        Dim sYear As String = String.Empty
        Dim nInd As Short

        Try
            cbo0.Items.Clear()

            ' A zero OLE date value counts as no previous calendar, and the list then starts at
            ' the actual calendar's start year.
            If globalVarsGL.g_dPrevCalStart.ToOADate <> 0 Then
                nYear = CDbl(F.GVal(Format(globalVarsGL.g_dPrevCalStart, "yyyy")))
                sYear = globalVarsGL.g_sPrevYear.ToString
            Else
                nYear = CDbl(F.GVal(Format(globalVarsGL.g_dActCalStart, "yyyy")))
                sYear = globalVarsGL.g_nActYearCurrent
            End If

            ' Adds every year from the start through the actual calendar's end year. The line
            ' after the loop then adds one further year.
            While nYear <= CDbl(F.GVal(Format(globalVarsGL.g_dActCalEnd, "yyyy")))
                cbo0.Items.Add(CStr(nYear))
                nYear += 1
            End While

            cbo0.Items.Add(CStr(nYear))

            ' With start year N-1 and end year N, the list is N-1, N, N+1; a count of 3 picks
            ' index 1, which is N. A count of 2 means start and end fall in the same year, and
            ' index 0 selects it. Any other count keeps nInd at its default of 0.
            Select Case cbo0.Items.Count
                Case 0, 2
                    nInd = 0
                Case 3
                    nInd = 1
            End Select

            cbo0.SelectedIndex = nInd

        Catch exc As Exception
        End Try
    End Sub
End Class
