' Prepares report variables for the GL module's ListLabel reports and adds two small helpers for
' printing. The edit entry points load the company and VAT statement arrays first. LoadDummyData
' then defines the current company's values on the shared g_ListLabel core, and LoadDummy
' registers every VAT statement field as an empty text variable. GetLLReportFlagGL reads a
' per-report printer flag, and GetTemporaryLSTFile asks Windows for a unique temporary file in the
' application folder. Every routine swallows exceptions, so a failure shows up only as a default
' result or as skipped steps.
Option Explicit On

Imports combit.ListLabel17

Module modGLLLFunctions

    ''' <summary>
    ''' Win32 GetTempFileNameA: with wUnique 0 it creates a new empty file in lpszPath and writes
    ''' that file's full name into the caller's buffer.
    ''' </summary>
    Public Declare Function GetTempFileName Lib "kernel32" Alias "GetTempFileNameA" _
  (ByVal lpszPath As String, ByVal lpPrefixString As String, ByVal wUnique As Integer, _
  ByVal lpTempFilename As String) As Integer

    ''' <summary>
    ''' The result stays at its default False when no row matches, UseSelectedPrinter is empty,
    ''' CBool can't convert it, or the query throws.
    ''' </summary>
    Public Function GetLLReportFlagGL(ByVal nReport As Short, ByVal lWhatKey As Integer) As Boolean
        'Purpose    : This function will find out if the user wants to print directly to the default
        '             printer or to use the printer setup screen.
        '-----------------------------------------------------------------------------------------------
        'Parameter  : Inputs
        '             nreport, short, code of the report
        '             lWhatKey, integer, code of the company(from what company you are printing)
        '           : Outputs
        '             functionname, return value, boolean, True - Printer, FALSE: Screen
        '-----------------------------------------------------------------------------------------------
        Dim oResultView As DataView
        Dim nModuleCode As Short = 12 'GL
        Dim sSQL As String
        Dim sData As String
        Try
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [Report Names 1] "
            ' Module, report and key are all numeric, so they are appended without quotes; all
            ' three must match for a row to count.
            sSQL = sSQL & "WHERE (([Report Names 1].[Module] = " & nModuleCode & ")) "
            sSQL = sSQL & "AND (([Report Names 1].[Report] = " & nReport & ")) "
            sSQL = sSQL & "AND (([Report Names 1].[Key] = " & lWhatKey & ")) "

            oResultView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView()

            If oResultView.Count > 0 Then
                ' Only the first matching row is read; any further rows for the same module,
                ' report and key are ignored.
                sData = oResultView(0).Item("UseSelectedPrinter").ToString
                If F.Length(sData) > 0 Then
                    GetLLReportFlagGL = CBool(sData)
                End If
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Runs the two array loads before LoadDummyData, which reads CompanyVarsGL1 and vVATStatement.
    ''' An exception in any step silently skips the steps after it.
    ''' </summary>
    Public Sub EditListGL(nWhatList As Integer, sDocTitle As String, sFilename As String, bWhat As Boolean)
        Try
            Call LoadCompanyArraysGL()
            Call LoadVATStatementVariables()
            Call LoadDummyData(globalVarsGL.REPORT_TYPE_NUM)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub EditListGL1()
        Try
            Call LoadCompanyArraysGL()
            Call LoadVATStatementVariables()
            Call LoadDummyData(globalVarsGL.REPORT_TYPE_NUM)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines the values of company g_lCompanyNr, or the variable names themselves when its record
    ''' is missing, and then the empty VAT fields.
    ''' </summary>
    Public Sub LoadDummyData(nWhatList As Short)
        Try
            Call LoadCompanyVarsGL(globalvars.g_lCompanyNr, True)

            Call LoadDummy(nWhatList, "")

        Catch ex As Exception

        End Try
    End Sub

    Public Sub LoadDummy(nWhatReport As Short, sDocTitle As String)
        Dim nLBound As Short
        Dim nUBound As Short
        Dim nCtr As Short
        Dim vField As String
        Dim vData As String
        Try

            nLBound = LBound(vVATStatement)
            nUBound = UBound(vVATStatement)
            ' Walks vVATStatement from its lower to its upper bound, so an array of any base is
            ' covered.
            For nCtr = nLBound To nUBound

                vField = vVATStatement(nCtr).Field
                vData = ""
                Call g_ListLabel.Core.LlDefineVariableExt(vField, vData, LlFieldType.Text)

            Next


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the company row in MLB001 by Cpynum. CompanyVarsGL1 maps the report name in column
    ''' 1 to the database column in column 2.
    ''' </summary>
    Public Sub LoadCompanyVarsGL(lWhatCo As Long, bDefine As Boolean)
        'Parameter  : Inputs
        '             lWhatCo, long, company Code(company to load)
        '                              bDefine, boolean, define if the report file will be used
        '-----------------------------------------------------------------------------------------------
        Dim oResultADO As DataView = New DataView
        Dim nCtr As Long
        Dim sCompanyVar As String
        Dim bFound As Boolean

        Try

            bFound = FindADORecord(0, 0, oResultADO, "MLB001", "Cpynum", lWhatCo, "", False)

            If bFound = True Then
                For nCtr = 1 To globalVarsGL.COMPANY_VARS

                    sCompanyVar = oResultADO(0).Item(CompanyVarsGL1(nCtr, 2)).ToString

                    ' Entry 9 is defined with LlDefineField and every other entry as a text
                    ' variable. For example, if COMPANY_VARS were 10, entries 1–8 and 10 become
                    ' variables and entry 9 becomes a field.
                    If nCtr = 9 Then
                        Call g_ListLabel.Core.LlDefineField(CompanyVarsGL1(nCtr, 1), sCompanyVar)
                    Else
                        Call g_ListLabel.Core.LlDefineVariableExt(CompanyVarsGL1(nCtr, 1), sCompanyVar, LlFieldType.Text)
                    End If

                Next
            Else
                ' With no company record, and only when bDefine is True, each name is defined with
                ' itself as its value, so the names still appear in layouts.
                If bDefine Then
                    For nCtr = 1 To UBound(CompanyVarsGL1)
                        Call g_ListLabel.Core.LlDefineVariableExt(CompanyVarsGL1(nCtr, 1), CompanyVarsGL1(nCtr, 1), LlFieldType.Text)
                    Next

                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The result stays Nothing if an exception happens before the call or the API writes no
    ''' null-terminated name.
    ''' </summary>
    Public Function GetTemporaryLSTFile() As String
        Dim sDir As String
        Dim sTemp As String = String.Empty
        Dim lRet As Long

        Try
            sDir = globalvars.g_sAppPath

            If F.Right(sDir, 1) <> "\" Then
                sDir = sDir & "\"
            End If

            ' The 1024-space buffer gives the API room to write a name of up to MAX_PATH
            ' characters into the string.
            sTemp = Space(1024)
            lRet = GetTempFileName(sDir, "@", 0, sTemp)

        Catch ex As Exception

        Finally
            If InStr(sTemp, vbNullChar) > 0 Then
                ' Cuts the name at the first null. For example, "C:\App\@1A2.tmp" followed by a
                ' null and padding spaces becomes "C:\App\@1A2.tmp".
                GetTemporaryLSTFile = Left(sTemp, InStr(sTemp, vbNullChar) - 1)
            End If
        End Try

    End Function

End Module
