' Handles this form's card command buttons and prepares the Swiss-format VAT statement. cmd_Click
' reads a number from the clicked button's name. Button 2 closes the form. The other buttons
' either map to a report number and orientation for ShowVATStatement (opt0) or go to
' PrintCardSwiss (opt1). PrintVATStatementSwiss looks up the layout file for the selected combo
' entry in the Report Names table and checks that the file exists on disk. It then prepares VAT
' data for the entered date range and returns the layout path. The form-level bBusy flag blocks a
' second click while one is still being handled.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevComponents.DotNetBar
Imports System.text
Imports combit.ListLabel17
Imports System.IO
Imports mivelor.GL
Imports mivelor.Standard
Imports mivelor.DataAccess

Partial Public Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region " Card Command Buttons "
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd5.Click, cmd4.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd0.Click
        ' The Select below treats 2 as close and 0, 1, 3, 4 and 5 as reports; any other value does
        ' nothing but still resets the cursor and busy flag.
        Dim nRep As Short = F.GVal(sender.name)
        Dim nOrientation As Short = 0
        Dim Rep, ReportName As Short
        Dim sPath As String = String.Empty
        Dim FileNames As String
        Try
            ' The busy check comes before the flag is set, so a re-entrant click exits without
            ' touching the cursor; both the normal and the Catch path clear the flag again.
            If bBusy Then Exit Sub
            bBusy = True
            Cursor = Cursors.WaitCursor

            Select Case nRep
                Case 0, 1, 3, 4, 5
                    If chk0.Checked Then
                        FileNames = "07.14.00.000C1" 'dat file
                    Else
                        FileNames = "07.14.00.000C0" 'dat file
                    End If

                    ' If neither option button is checked, nothing is printed.
                    If (opt0.Checked) Then
                        If (ValidateDate()) Then
                            ' Buttons 3 and 5 both produce report 3 and differ only in orientation
                            ' (1 versus 0). Only these two build sPath from the LLTempPath profile
                            ' entry plus the form caption; buttons 0, 1 and 4 pass an empty path.
                            Select Case nRep
                                Case 0
                                    Rep = 1
                                Case 1
                                    Rep = 2
                                Case 3
                                    Rep = 3
                                    nOrientation = 1

                                    sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                    sPath = sExcelFilesGL & Me.Text
                                Case 4
                                    Rep = 4
                                Case 5
                                    Rep = 3
                                    nOrientation = 0

                                    sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                    sPath = sExcelFilesGL & Me.Text
                            End Select

                            ShowVATStatement(Rep, nReportNr, nOrientation, sPath)

                        End If
                    ElseIf (opt1.Checked) Then
                        If (ValidateDate()) Then
                            PrintCardSwiss(nRep, Me, "Printing VAT Statement Swiss format...") 'use this for printing in swiss format
                        End If
                    End If

                ' Closing still falls through to the cursor and flag reset below.
                Case 2
                    Me.Close()
            End Select

            Cursor = Cursors.Default
            bBusy = False
        Catch ex As Exception
            Cursor = Cursors.Default
            bBusy = False
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "Swiss option for Korea "

    ''' <summary>
    ''' Returns the full layout path, or an empty string when no combo entry is selected. The result
    ''' is assigned in Finally, so a path is returned even after the missing-file message's Exit
    ''' Function or a swallowed exception.
    ''' </summary>
    Private Function PrintVATStatementSwiss() As String
        Dim sParse() As String
        Dim bIncludeVoid, bIncludeZeroAmount As Boolean
        Dim dtDateFrom, dtDateTo As String
        Dim nField As Integer
        Dim nKey As Short
        Dim bPrintVATStatementSwiss As Boolean
        Dim sTempTbl As String
        Dim sLLPath As String
        Dim sLLFile As String = String.Empty
        Dim sLLPathFile As String = String.Empty
        Dim sVATStmtMsg, sVATDateFrom, sVATDateTo As String
        Dim sSQL As String = String.Empty
        Dim dvVATStmt As DataView = New DataView

        Try
            nKey = cbo0.SelectedIndex
            If nKey >= 0 Then
                ' The combo text is expected to hold a caption, 100 spaces, then the key. For
                ' example, "VAT" followed by 100 spaces and "7" gives sParse(1) = "7" and nField =
                ' 7. Without that separator, sParse(1) throws and the function returns an empty
                ' string.
                sParse = Split(cbo0.Text.ToString(), Space(100), -1, CompareMethod.Text)
                nField = CInt(sParse(1).ToString())
                ' Database type 0 uses the Access-style DISTINCTROW query; the other branch runs
                ' equivalent standard SQL, and both resolve the path identically.
                If g_nDatabaseType = 0 Then
                    sSQL = "SELECT DISTINCTROW [Report Names].* "
                    sSQL += "From [Report Names] "
                    sSQL = sSQL & "WHERE (([Report Names].[Module]=" & nModule & ") AND ([Report Names].[Report]=" & Format(globalVarsGL.REPORT_TYPE_NUM, "") & ") AND ([Report Names].[Key]=" & Format(nField, "") & "));"
                    dvVATStmt = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dvVATStmt.Count <> 0 Then
                        If dvVATStmt(0)("Path").ToString().Length <> 0 Then
                            sLLPath = dvVATStmt(0)("Path")
                        Else
                            sLLPath = ""
                        End If
                        ' An empty Path column falls back to globalvars.sLLPath. A trailing
                        ' backslash is ensured so that "C:\Reports" plus "vat.lst" becomes
                        ' "C:\Reports\vat.lst".
                        If Len(sLLPath) > 0 Then
                            If F.Right(sLLPath, 1) <> "\" Then sLLPath += "\"
                        Else
                            sLLPath = globalvars.sLLPath
                            If F.Right(sLLPath, 1) <> "\" Then sLLPath += "\"
                        End If
                        If dvVATStmt(0)("FileName").ToString().Length <> 0 Then
                            sLLFile = dvVATStmt(0)("FileName")
                        Else
                            sLLFile = ""
                        End If
                        sLLPathFile = sLLPath & sLLFile
                    End If
                Else
                    sSQL = "SELECT [Report Names].* From [Report Names] "
                    sSQL = sSQL & "WHERE ([Report Names].Module = " & nModule & ") "
                    sSQL = sSQL & "AND ([Report Names].Report = " & Format(globalVarsGL.REPORT_TYPE_NUM, "") & ")"
                    sSQL = sSQL & "AND ([Report Names].[Key] = " & Format(nField, "") & ");"
                    dvVATStmt = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If dvVATStmt.Count <> 0 Then
                        If dvVATStmt(0)("Path").ToString().Length <> 0 Then
                            sLLPath = dvVATStmt(0)("Path")
                        Else
                            sLLPath = ""
                        End If
                        If Len(sLLPath) > 0 Then
                            If F.Right(sLLPath, 1) <> "\" Then sLLPath += "\"
                        Else
                            sLLPath = globalvars.sLLPath
                            If F.Right(sLLPath, 1) <> "\" Then sLLPath += "\"
                        End If
                        If dvVATStmt(0)("FileName").ToString().Length <> 0 Then
                            sLLFile = dvVATStmt(0)("FileName")
                        Else
                            sLLFile = ""
                        End If
                        sLLPathFile = sLLPath & sLLFile
                    End If
                End If

                If Len(sLLPathFile) > 0 Then
                    ' Dir returns the file name only when the file exists, so an empty result
                    ' means the layout file is missing or no row was found.
                    sLLFile = Dir(sLLPathFile, FileAttribute.Normal)
                Else
                    sLLFile = ""
                End If
                If Len(sLLFile) = 0 Then
                    Beep()
                    sVATStmtMsg = g_Messages.ShowMessage(411)
                    MsgBox(sVATStmtMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End If
            End If

            ' sLLPathFile is non-empty only when an entry was selected and its row was found.
            If sLLPathFile <> "" Then
                ' CDate throws on unparsable masked text; the Catch then skips the data
                ' preparation, but the path is still returned.
                dtTo = CDate(msk1.Text)
                dtFrom = CDate(msk0.Text)
                bIncludeVoid = chk0.Checked
                bIncludeZeroAmount = chk1.Checked
                ' The accounting-year bounds come from the current or the previous calendar,
                ' depending on g_nActYearCurrent.
                If globalVarsGL.g_nActYearCurrent Then
                    dtDateFrom = Format(globalVarsGL.g_dActCalStart, "MM\/dd\/yyyy")
                    dtDateTo = Format(globalVarsGL.g_dActCalEnd, "MM\/dd\/yyyy")
                Else
                    dtDateFrom = Format(globalVarsGL.g_dPrevCalStart, "MM\/dd\/yyyy")
                    dtDateTo = Format(globalVarsGL.g_dPrevCalEnd, "MM\/dd\/yyyy")
                End If
                ' The escaped slash in the format keeps a literal "/" regardless of the culture's
                ' date separator.
                sVATDateFrom = Format(dtFrom, "MM\/dd\/yyyy")
                sVATDateTo = Format(dtTo, "MM\/dd\/yyyy")
                bPrintVATStatementSwiss = SetBkgVATpUsed(sVATDateFrom, sVATDateTo)
                bPrintVATStatementSwiss = CheckVATPaidDate()
                ' Database type 1 gets the data as SQL text. Otherwise, rows are built into a
                ' newly created temporary table, whose name is kept in m_tblVAT3 at form level.
                If g_nDatabaseType = 1 Then
                    sSQL = GetMWStSQLswiss(bIncludeVoid, bIncludeZeroAmount)
                Else
                    sTempTbl = CreateTemporaryTable("MLGTemp_tblVAT3", 7, "")
                    m_tblVAT3 = sTempTbl
                    bPrintVATStatementSwiss = CreateMWStSQL(bIncludeVoid, bIncludeZeroAmount, sTempTbl)
                End If
            End If
            sLLPath = UCase(F.Right(Trim(sLLPathFile), 3))
        Catch ex As Exception
        Finally
            PrintVATStatementSwiss = sLLPathFile
        End Try
    End Function
#End Region

End Class
