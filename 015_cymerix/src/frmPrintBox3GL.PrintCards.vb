' Builds and prints a Swiss VAT statement as a List & Label card project. PrintCardSwiss creates a
' new engine in the shared field g_ListLabel, finds the project file and opens a print job in the
' mode chosen by nIndex, then calls PrintReportCard. PrintReportCard uses that engine to define
' one text variable per data row and print. Because PrintReportCard prints on g_ListLabel, it must
' run after LlPrintWithBoxStart and before LlPrintEnd. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.IO
Imports System.Data.SqlClient
Imports melraNo

#End Region

Partial Public Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

#Region "Variables Definition"

#End Region

#Region "Function PrintCardSwiss"
    Public Sub PrintCardSwiss(ByVal nIndex As Short, ByVal frmWhat As Form, ByVal sDocTitle As String)
        Try
            Dim bPreview As Boolean
            Dim sFile As String
            Dim nOption As Short
            Dim sTempPath As String
            Dim nKey As Short
            Dim bPrintLogo As Boolean
            Dim bGLSaveValues As Boolean

            ' Reads the preview temp folder from the profile, and uses the application path when
            ' that setting is blank or only spaces.
            sTempPath = Trim$(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
            If F.Length(sTempPath.Trim) <= 0 Then sTempPath = globalvars.g_sAppPath

            ' A new engine is created on every call and disposed in Finally, so g_ListLabel is
            ' valid only for the length of this call.
            g_ListLabel = New combit.ListLabel17.ListLabel()

            g_ListLabel.Core.LlSetOptionString(combit.ListLabel17.LlOptionString.LicensingInfo, "YOUR_LICENSING_INFO")
            g_ListLabel.Core.LlSetOption(CType(18, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(CType(20, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(combit.ListLabel17.LlOption.NewExpressions, 1)
            g_ListLabel.Core.LlSetOption(combit.ListLabel17.LlOption.SortVariables, 1)
            g_ListLabel.Core.LlSetOption(combit.ListLabel17.LlOption.SupportPageBreak, 1)
            g_ListLabel.Core.LlSetOption(CType(21, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(CType(42, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(CType(77, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(CType(102, combit.ListLabel17.LlOption), 1)
            g_ListLabel.Core.LlSetOption(combit.ListLabel17.LlOption.IncrementalPreview, 0)

            ' The key comes from the combo text through Get100Code and is passed only to
            ' GetLLReportFlagGL.
            nKey = F.GVal(g_DataFunctions.Get100Code(cbo0.Text))

            'Set up the Printer, the Project File and visibility
            '****************************************************

            sFile = PrintVATStatementSwiss()

            'Does the Project Exist?
            bPrintLogo = GetLLReportFlagGL(7, nKey)
            ' If the project file is missing, the user sees message 330 and the method returns
            ' early. Finally still disposes the engine.
            If Not File.Exists(sFile) Then
                MsgBox(g_Messages.ShowMessage(330), MsgBoxStyle.Critical, globalvars.g_sAppTitle)

                Exit Sub
            End If

            ' Runs before the job is opened, so anything it does to sFile is in place when
            ' LlPrintWithBoxStart reads the project.
            EditListGL(1, sDocTitle, sFile, False)


            ' The modes are: 0 opens a preview, 1 prints directly, 3 exports and then shows the
            ' options dialog, and 4 prints after the options dialog. Each mode shows its own
            ' caption message.
            Select Case nIndex
                Case 0
                    g_ListLabel.Core.LlPrintWithBoxStart(combit.ListLabel17.LlProject.Card, sFile, combit.ListLabel17.LlPrintMode.Preview, combit.ListLabel17.LlBoxType.NormalMeter, frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 122))
                    bPreview = True
                Case 1
                    g_ListLabel.Core.LlPrintWithBoxStart(combit.ListLabel17.LlProject.Card, sFile, combit.ListLabel17.LlPrintMode.Normal, combit.ListLabel17.LlBoxType.NormalMeter, frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 123))
                    bPreview = False
                Case 3
                    g_ListLabel.Core.LlPrintWithBoxStart(combit.ListLabel17.LlProject.Card, sFile, combit.ListLabel17.LlPrintMode.Export, combit.ListLabel17.LlBoxType.NormalMeter, frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 392))
                    g_ListLabel.Core.LlPrintSetOption(combit.ListLabel17.LlPrintOption.Copies, -32768)
                    g_ListLabel.Core.LlPrintSetOption(combit.ListLabel17.LlPrintOption.StartPage, -32768)
                    g_ListLabel.Core.LlPrintSetOption(CType(13, combit.ListLabel17.LlPrintOption), 4)
                    g_ListLabel.Core.LlPrintOptionsDialog(frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 392))
                Case 4
                    g_ListLabel.Core.LlPrintWithBoxStart(combit.ListLabel17.LlProject.Card, sFile, combit.ListLabel17.LlPrintMode.Normal, combit.ListLabel17.LlBoxType.NormalMeter, frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 123))
                    g_ListLabel.Core.LlPrintOptionsDialog(frmWhat.Handle, g_Messages.ShowMessage(globalvars.nBase + 123))
                    bPreview = False
            End Select

            ' Only a preview job gets the temp path, so its preview file is written to sTempPath
            ' and not to the project folder.
            If bPreview Then
                g_ListLabel.Core.LlPreviewSetTempPath(sTempPath)
            End If

            ' Defines the variables and calls LlPrint inside the job opened above.
            bGLSaveValues = PrintReportCard(1, 3)

            ' The job must end before LlPreviewDisplay can show the finished preview file.
            g_ListLabel.Core.LlPrintEnd(0)

            ' For a preview, the file is shown first and then deleted from sTempPath, so nothing
            ' is left behind after the viewer closes.
            If nIndex = 0 Then
                g_ListLabel.Core.LlPreviewDisplay(sFile, sTempPath, frmWhat.Handle)
                g_ListLabel.Core.LlPreviewDeleteFiles(sFile, sTempPath)
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown. The caller gets no sign that the
            ' print failed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)
        Finally
            ' Runs on every path, including the early exit for a missing project.
            g_ListLabel.Dispose()
        End Try
    End Sub
#End Region

#Region "Function PrintCard1"
    Public Sub PrintCard1(ByVal nIndex As Short, ByVal frmWhat As Form, ByVal sSQL As String, ByVal sDocTitle As String)

    End Sub
#End Region

#Region "Function PrintReportCard"
    ''' <summary>
    ''' Returns True whenever the Try block finishes, even when GetDataSet fails or the project file
    ''' is missing. It returns False only after an exception.
    ''' </summary>
    Private Function PrintReportCard(ByVal nWhat As Short, ByVal nObjType As Short) As Boolean

        Dim mStringParts As String()
        Dim bReturnValue As Boolean
        Dim bSetOK As Boolean
        Dim bFirstExit As Boolean
        Dim nOrderBy As Short
        Dim nCount, nMaxRec As Integer
        Dim i As Integer
        Dim n As Short
        Dim nKey As Integer
        Dim nYear As Short
        Dim nEnd As Short
        Dim nMonths As Short
        Dim sFile As String = String.Empty
        Dim sPath As String
        Dim sMessage As String
        Dim sSQL As String

        Dim sField As String
        Dim sValue As String

        Dim sExcludeText As String = String.Empty
        Dim sIncludeText As String = String.Empty
        Dim dv As DataView = New DataView

        'Return datasets
        Try

            ' When GetDataSet returns False, nothing is printed and message 415 is shown.
            bSetOK = GetDataSet()


            If bSetOK Then
                n = cbo0.SelectedIndex

                If n >= 0 Then
                    ' The combo text holds a name and a key separated by 100 spaces. For example,
                    ' "Swiss" & Space(100) & "5" gives mStringParts(1) = "5" and nKey = 5. Text
                    ' without that separator, or with a non-numeric key, throws, and the Catch
                    ' block reports it.
                    mStringParts = Split(cbo0.Text.ToString, Space(100))
                    nKey = mStringParts(1).ToString()

                    ' Both branches read the same Report Names row. Type 0 uses the DISTINCTROW
                    ' dialect and every other type uses plain SELECT.
                    If g_nDatabaseType = 0 Then
                        sSQL = "SELECT DISTINCTROW [Report Names].* "
                        sSQL = sSQL & "From [Report Names] "
                        sSQL = sSQL & "WHERE (([Report Names].[Module]=" & nModule & ")"
                        sSQL = sSQL & " AND ([Report Names].[Report]=" & Format$(globalVarsGL.REPORT_TYPE_NUM, "") & ")"
                        sSQL = sSQL & " AND ([Report Names].[Key]=" & Format$(nKey, "") & "));"
                        dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        'Report Names
                        If Not dv.Count = 0 Then
                            If Not dv(0).Item("Path").ToString.Length = 0 Then
                                sPath = dv(0).Item("Path")
                            Else
                                sPath = ""
                            End If

                            ' A stored path such as "C:\Reports" becomes "C:\Reports\". A blank
                            ' path falls back to globalvars.sLLPath, which also gets a trailing
                            ' backslash.
                            If Len(sPath) > 0 Then
                                If Not F.Right(sPath, 1) = "\" Then
                                    sPath = sPath + "\"
                                End If
                            Else
                                sPath = globalvars.sLLPath
                                If Not F.Right(sPath, 1) = "\" Then
                                    sPath = sPath + "\"
                                End If
                            End If

                            If Not dv(0).Item("FileName").ToString.Length = 0 Then
                                sFile = dv(0).Item("FileName")
                            Else
                                sFile = ""
                            End If

                            ' If FileName is blank, sFile ends up as just the folder, and Dir on a
                            ' folder path finds no file.
                            sFile = sPath & sFile
                        End If
                    Else
                        sSQL = "SELECT [Report Names].* From [Report Names] "
                        sSQL = sSQL & "WHERE ([Report Names].Module = " & nModule & ") "
                        sSQL = sSQL & "AND ([Report Names].Report = " & Format$(globalVarsGL.REPORT_TYPE_NUM, "") & ")"
                        sSQL = sSQL & "AND ([Report Names].[Key] = " & Format$(nKey, "") & ");"
                        dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        'Report Names
                        If Not dv.Count = 0 Then
                            If Not dv(0).Item("Path").ToString.Length = 0 Then
                                sPath = dv(0).Item("Path")
                            Else
                                sPath = ""
                            End If

                            If Len(sPath) > 0 Then
                                If Not F.Right(sPath, 1) = "\" Then
                                    sPath = sPath + "\"
                                End If
                            Else
                                sPath = globalvars.sLLPath
                                If Not F.Right(sPath, 1) = "\" Then
                                    sPath = sPath + "\"
                                End If
                            End If

                            If Not dv(0).Item("FileName").ToString.Length = 0 Then
                                sFile = dv(0).Item("FileName")
                            Else
                                sFile = ""
                            End If

                            sFile = sPath & sFile
                        End If
                    End If

                End If

                'Test Standard Report
                If Len(sFile) > 0 Then
                    ' Dir returns only the bare file name, or "" when the file does not exist.
                    ' After this line sFile only serves as a found flag. A missing file triggers
                    ' warning 411, but printing still goes on.
                    sFile = Dir(sFile)
                Else
                    sFile = ""
                End If

                If Len(sFile) = 0 Then
                    Beep()
                    sMessage = g_Messages.ShowMessage(411)
                    MsgBox(sMessage, MsgBoxStyle.Exclamation, Me.Text)
                End If

                ' These loads run before dvSet.Count is read, and the variable loads run again at
                ' the start of each pass.
                LoadCompanyArraysGL()
                LoadVATStatementVariables()
                LoadDummyData(globalVarsGL.REPORT_TYPE_NUM)

                nCount = dvSet.Count

                sMessage = g_Messages.ShowMessage(414)

                'Get Parameters
                nEnd = 1
                ' nEnd is fixed at 1, so the outer loop makes one pass and nCount keeps the row
                ' count.
                nMaxRec = nCount
                nCount = nCount * nEnd
                bFirstExit = True

                i = 0

                For nYear = 1 To nEnd
                    LoadDummyData(globalVarsGL.REPORT_TYPE_NUM)
                    LoadVATStatementVariables()

                    nOrderBy = 0

                    ' The start page is reset only for passes after the first.
                    If nYear > 1 Then
                        g_ListLabel.Core.LlPrintSetOption(combit.ListLabel17.LlPrintOption.StartPage, 0)
                    End If

                    ' Row n of dvSet is paired with entry n of vVATStatement, so vVATStatement
                    ' needs at least dvSet.Count entries. Each amount is passed as text formatted
                    ' with "Standard".
                    For nMonths = 0 To dvSet.Count - 1
                        sField = vVATStatement(nMonths).Field
                        sValue = Format$(dvSet.Item(nMonths).Item("VAT_ID_Amount").ToString, "Standard")

                        g_ListLabel.Core.LlDefineVariableExt(sField, sValue, combit.ListLabel17.LlFieldType.Text)

                        ' Progress is 100 * i / nCount. With 4 rows, the meter shows 25, 50, 75
                        ' and 100. When there are no rows the loop body never runs, so nCount = 0
                        ' is never used as a divisor.
                        i = i + 1

                        'Show Cancel Dialog
                        g_ListLabel.Core.LlPrintSetBoxText(sMessage, 100L * i / nCount)
                    Next
                Next

                ' LlPrint is called once, after every variable has been defined, so the card
                ' prints with the final values. The result goes to the shared field nRet.
                nRet = g_ListLabel.Core.LlPrint()

                ' Sets the meter to 100 even when fewer steps were reported.
                g_ListLabel.Core.LlPrintSetBoxText(sMessage, 100)
            Else
                Beep()
                sMessage = g_Messages.ShowMessage(415)
                MsgBox(sMessage, MsgBoxStyle.Information, Me.Text)
            End If

            bReturnValue = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally

            ' Temp tables are removed in every case. The name is the company number followed by
            ' "7", so company 12 gives "127".
            g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr.ToString & "7")

        End Try

        Return bReturnValue
    End Function
#End Region


End Class
