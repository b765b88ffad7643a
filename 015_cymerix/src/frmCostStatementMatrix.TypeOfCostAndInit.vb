' Builds and prepares parts of the cost statement matrix form. LoadTypeOfCost fills grdKSTCC with
' account groups and their linked accounts for one category, and adds a matching blank row to grd1
' for every row so that both grids stay aligned by row index and row height. Row colours mark the
' structure: light gray for group header and closing rows, white for accounts and spacers.
' InitDates and InitMasks set up the date boxes msk0 and msk1, and SaveColumnSizeWidth stores
' grdKTCO's visible column widths in the profile. LoadTypeOfCost reports an outer failure in a
' message box, while the other methods swallow exceptions silently.
Imports System.Data
Imports System.Data.OleDb

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each group is a Kind 1 account of category nWhatType that has linked accounts. It becomes a
    ''' gray header row, one white "Code - Description" row per linked account, and a gray closing
    ''' row. Groups without linked accounts add no rows. For example, two groups with 2 and 1
    ''' accounts give rows 0–3 and 5–7, a spacer at 4, a trailing row at 8, and nCountGrid 9.
    ''' </summary>
    Private Sub LoadTypeOfCost(ByVal nWhatType As Int16)
        Dim nCount As Int16
        Dim nRowIndex As Int16
        Dim nI As Int16, nJ As Int16
        Dim sSQL As String
        Dim sHelp As String
        Dim sBezeichnung As String = ""
        Dim sKSTGrNr As String
        Dim sKSTNr As String
        Dim sCodeLine As String
        Dim sData(5) As String
        Dim newstyle As New DataGridViewCellStyle()
        Dim rsLB As DataTable
        Dim rs As DataTable
        Dim rsLBRows As DataView = New DataView()
        Dim rsRows As DataView = New DataView()

        Try
            newstyle.Font = New Font(grd0.Font, FontStyle.Underline)
            newstyle.ForeColor = Color.Blue

            ' The columns are rebuilt on every call, and row indexes below count from an empty
            ' grdKSTCC.
            If grdKSTCC.Columns.Count > 0 Then
                Try
                    grdKSTCC.Columns.Clear()
                Catch ex As Exception

                End Try
            End If
            If grdKSTCC.Rows.Count > 0 Then
                grdKSTCC.Rows.Clear()
            End If

            sKSTNr = "Code"
            grdKSTCC.Columns.Add(sKSTNr, sKSTNr)
            grdKSTCC.Columns.Add("Nr", "Nr")

            ' The Code column spans the grid width less 2; the hidden Nr column keeps each row's
            ' account Nr for lookups.
            grdKSTCC.Columns(sKSTNr).Width = grdKSTCC.Width - 2
            grdKSTCC.Columns("Nr").Visible = False

            ' Both dialects select the Kind 1 accounts of the category ordered by Code; dialect 0
            ' uses the dbo-qualified table name. nWhatType is numeric, so it is concatenated
            ' directly.
            If g_nDatabaseType = 0 Then
                'SQLCommand text
                sSQL = "SELECT Nr, Code, Description, preCC FROM dbo.[Chart of Accounts] " & _
                      "Where (((Category) = " & CStr(nWhatType) & ") AND ((Kind) = 1) ) ORDER BY Code"
            Else
                'SQLCommand text
                sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC " & _
                         "From [Chart of Accounts] " & _
                         "Where ((([Chart of Accounts].Category) = " & Format$(nWhatType) & ") And (([Chart of Accounts].Kind) = 1) ) " & _
                         "ORDER BY [Chart of Accounts].Code;"
            End If
            rsLB = BLLDF.ExecuteDataTable(1, sSQL)
            rsLBRows = rsLB.DefaultView

            ' nCount counts only the groups actually shown, which decides whether a spacer is
            ' needed. nRowIndex is the index of the last grdKSTCC row and is reused for grd1, so
            ' grd1 must hold as many rows as grdKSTCC when this starts.
            If rsLBRows.Count > 0 Then
                nCount = 0
                nRowIndex = 0
                For nI = 0 To rsLBRows.Count - 1
                    sBezeichnung = Format$(rsLBRows(nI).Item("Description").ToString, "{0}")
                    sKSTGrNr = Format$(rsLBRows(nI).Item("Nr").ToString, "{0}")
                    sData(0) = Format$(rsLBRows(nI).Item("Code").ToString, "{0}")

                    sHelp = sBezeichnung
                    ' An error inside one group is swallowed and the loop moves on to the next
                    ' group. Rows already added for that group stay in place.
                    Try
                        'SQLCommand text
                        sSQL = "SELECT * FROM [Chart of Accounts] " & _
                               "WHERE ((LinkKA) = '" & Replace(sKSTGrNr, "'", "''") & "') ORDER BY Code;"
                        rs = BLLDF.ExecuteDataTable(1, sSQL)
                        rsRows = rs.DefaultView

                        If rsRows.Count <> 0 Then
                            ' The first group shown starts at row 0 without a spacer; every later
                            ' group is preceded by a blank white row.
                            If nCount = 0 Then
                                nRowIndex = nRowIndex
                            Else
                                nRowIndex = nRowIndex + 1
                                sCodeLine = ""
                                grdKSTCC.Rows.Add(sCodeLine)
                                grdKSTCC.Rows(nRowIndex).Cells(0).Value = sCodeLine
                                grdKSTCC.Rows(nRowIndex).Cells(1).Value = ""
                                grdKSTCC.Rows(nRowIndex).Height = 21
                                grdKSTCC.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White
                                grd1.Rows.Add(sCodeLine)
                                grd1.Rows(nRowIndex).Cells(0).Value = ""
                                grd1.Rows(nRowIndex).Height = 21
                                grd1.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White
                                nRowIndex = nRowIndex + 1
                            End If
                            ' Header row: it shows the group description and carries the group Nr
                            ' in the hidden column.
                            grdKSTCC.Rows.Add(sHelp)
                            grdKSTCC.Rows(nRowIndex).Cells(0).Value = sHelp
                            grdKSTCC.Rows(nRowIndex).Cells(1).Value = sKSTGrNr
                            grdKSTCC.Rows(nRowIndex).Height = 21
                            grdKSTCC.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.LightGray
                            sHelp = ""
                            grd1.Rows.Add(sHelp)
                            grd1.Rows(nRowIndex).Cells(0).Value = ""
                            grd1.Rows(nRowIndex).Height = 21
                            grd1.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.LightGray
                            ' Each linked account gets its own row, holding the account's Nr.
                            For nJ = 0 To rsRows.Count - 1
                                sData(1) = Format$(rsRows(nJ).Item("Description").ToString, "{0}")
                                sKSTNr = Format$(rsRows(nJ).Item("Nr").ToString, "{0}")
                                sData(0) = Format$(rsRows(nJ).Item("Code").ToString, "{0}")

                                sHelp = sData(0).ToString & " - " & sData(1).ToString
                                nRowIndex = nRowIndex + 1
                                grdKSTCC.Rows.Add(sHelp)
                                grdKSTCC.Rows(nRowIndex).Cells(0).Value = sHelp
                                grdKSTCC.Rows(nRowIndex).Cells(1).Value = sKSTNr
                                grdKSTCC.Rows(nRowIndex).Height = 21
                                grdKSTCC.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White
                                sHelp = ""
                                grd1.Rows.Add(sHelp)
                                grd1.Rows(nRowIndex).Cells(0).Value = ""
                                grd1.Rows(nRowIndex).Height = 21
                                grd1.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White
                            Next
                            nRowIndex = nRowIndex + 1
                            ' The closing row shows message 600 before the group description and
                            ' carries the group Nr, just as the header does.
                            sBezeichnung = g_Messages.ShowMessage(600) & " " & sBezeichnung
                            grdKSTCC.Rows.Add(sBezeichnung)
                            grdKSTCC.Rows(nRowIndex).Cells(0).Value = sBezeichnung
                            grdKSTCC.Rows(nRowIndex).Cells(1).Value = sKSTGrNr
                            grdKSTCC.Rows(nRowIndex).Height = 21
                            grdKSTCC.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.LightGray
                            sHelp = ""
                            grd1.Rows.Add(sHelp)
                            grd1.Rows(nRowIndex).Cells(0).Value = ""
                            grd1.Rows(nRowIndex).Height = 21
                            grd1.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.LightGray
                            nCount = nCount + 1
                        Else

                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
            ' Matching header heights keep the data rows of both grids level.
            grdKSTCC.ColumnHeadersHeight = grd1.ColumnHeadersHeight

            sHelp = ""
            ' A final trailing row with the underlined blue style is added. Rows.Add returns its
            ' index, so this works even when no group rows were added.
            nRowIndex = grdKSTCC.Rows.Add(sHelp)
            grdKSTCC.Rows(nRowIndex).DefaultCellStyle = newstyle
            grdKSTCC.Rows(nRowIndex).Height = 21
            grdKSTCC.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White

            sHelp = ""
            grd1.Rows.Add(sHelp)
            grd1.Rows(nRowIndex).Cells(0).Value = ""
            grd1.Rows(nRowIndex).Height = 21
            grd1.Rows(nRowIndex).DefaultCellStyle.BackColor = Color.White

            ' nCountGrid includes the trailing row.
            nCountGrid = grdKSTCC.RowCount
        Catch ex As Exception
            ' On failure, nCountGrid still reflects whatever rows were added before the error.
            nCountGrid = grdKSTCC.RowCount
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub LoadAvailableGroup()

    End Sub
    ''' <summary>
    ''' Uses the current calendar period when g_nActYearCurrent is set, otherwise the previous one.
    ''' Any error leaves both boxes as they were.
    ''' </summary>
    Private Sub InitDates()
        Try
            Dim dFromDate As Date
            Dim dToDate As Date

            If globalVarsGL.g_nActYearCurrent = True Then
                dFromDate = globalVarsGL.g_dActCalStart
                dToDate = globalVarsGL.g_dActCalEnd
            Else
                dFromDate = globalVarsGL.g_dPrevCalStart
                dToDate = globalVarsGL.g_dPrevCalEnd
            End If


            ' Both dates are formatted with the global date format.
            msk0.Text = Format$(dFromDate, globalvars.g_sDateFormat)
            msk1.Text = Format$(dToDate, globalvars.g_sDateFormat)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InitMasks()

        Try
            ' msk1 always shares msk0's mask, so both boxes accept the same date layout.
            msk0.Mask = GetDateMask()
            msk1.Mask = msk0.Mask

            ' mskBlank takes msk0's text as it stands when this runs, so the result depends on
            ' whether the dates were set first.
            mskBlank.Text = msk0.Text
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the widths of grdKTCO's visible columns in display order, as a semicolon-separated
    ''' list. For example, displayed widths 80, hidden, 120 are stored as "80;120".
    ''' </summary>
    Private Sub SaveColumnSizeWidth()
        Dim s() As String
        Dim nColumn As Int16
        Dim sValue As String = String.Empty
        Dim dcol As DataGridViewColumn

        Try
            ' The column count is also kept in the field nSColumn and sizes the slot array.
            nSColumn = grdKTCO.ColumnCount
            nColumn = nSColumn
            ReDim s(nColumn - 1)

            ' Each width goes to the slot for its DisplayIndex, so the list follows the on-screen
            ' order; hidden columns leave their slot Nothing.
            For Each dcol In grdKTCO.Columns
                If dcol.Visible = True Then
                    nColumn = dcol.DisplayIndex
                    s(nColumn) = dcol.Width
                End If
            Next

            ' Empty slots are skipped, and a ";" is placed only between values, never leading or
            ' trailing.
            For nColumn = 0 To s.Length - 1
                If IsNothing(s(nColumn)) = False Then
                    If Trim(s(nColumn).ToString) <> "" Then
                        If Trim(sValue) <> "" Then
                            sValue = sValue + ";"
                        End If
                        sValue = sValue + s(nColumn).ToString
                    End If
                End If

            Next
            ' Stored under section "GLMatrix", key "grdKTCO". Any earlier exception skips the save
            ' entirely.
            profile.SaveProfileString("GLMatrix", "grdKTCO", sValue, "")
        Catch ex As Exception

        End Try
    End Sub
End Class 'frmCostStatementMatrix
