' Collects helper routines for opening and copying files, building a temporary .mdb copy,
' resolving mapped drives and UNC shares, creating folder chains, converting loose strings to
' numbers, dates and booleans, rounding amounts, computing check digits and mapping file
' extensions to image numbers. Grid column widths are kept as ";"-joined strings in an INI file
' through c_INI. Its file name is set only by the parameterised constructor. GetGridWidths and
' GetGridWidths2 read them back with the same key shapes that SaveGridWidths1 and SaveGridWidths
' write. Path handling chains GetRemoteName to GetSharedRes for UNC paths, and to GetDriveType and
' GetRemotePath for mapped drive letters. Most methods swallow exceptions and fall back to an
' empty string, zero or a default value, so callers rarely see errors.
Imports System.IO

Public Class DataFunctions
    'fenmeTia
    'Declares
    Private c_Mess As calsaVel.Messages = Nothing                'Messaging class
    Private F As fenmeTia.Formats = New fenmeTia.Formats
    ''' <summary>
    ''' Every INI read and write in this class goes through this instance; its file name is assigned
    ''' only in the parameterised constructor.
    ''' </summary>
    Private c_INI As fenmeTia.INIManager = New fenmeTia.INIManager
    Private c_iniVars As fenmeTia.InitVars = New fenmeTia.InitVars
    ''' <summary>
    ''' Like c_Mess, this stays Nothing unless the parameterised constructor runs; GetRoundVal reads
    ''' currency and format data through it.
    ''' </summary>
    Private c_DFDB As DataFunctionsDB = Nothing                   'DataFunctions database related Business Class.

    Private sField As String = String.Empty

    ''' <summary>
    ''' Win32 call; it takes a root path such as "Z:\" and returns 4 for a remote (network) drive,
    ''' the only result the methods below test for.
    ''' </summary>
    Public Declare Ansi Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer

    ''' <summary>
    ''' Win32 call that writes the remote name of a mapped device such as "Z:" into a
    ''' caller-supplied buffer and returns 0 on success; GetRemotePath wraps it.
    ''' </summary>
    Public Declare Ansi Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionA" (ByVal lpszLocalName As String, ByVal lpszRemoteName As String, ByRef cbRemoteName As Integer) As Integer


    ''' <summary>
    ''' Currency key passed to c_DFDB by GetRoundVal; it is set only through SetCompanyCurrency and
    ''' is Nothing before that.
    ''' </summary>
    Dim g_sCompanyCurrency As String

    Private Const nBase As Integer = 1000
    Private Const nBase2 As Integer = 2000
    Private Const nBase3 As Integer = 3000
    Private Const nBase4 As Integer = 1000

    Public WriteOnly Property SetCompanyCurrency As String
        Set(value As String)
            g_sCompanyCurrency = value
        End Set
    End Property

    ''' <summary>
    ''' DataFunctions class constructor. 
    ''' </summary>
    ''' <param name="bLangFileOK"></param> <param name="sMessLngFile"></param> <param name="nDatabaseType"></param>
    ''' <remarks> </remarks>
    Public Sub New(bLangFileOK As Boolean, sMessLngFile As String, nDatabaseType As Short,
                    ByVal blldf1 As vallaTro.DatabaseFunctionBL)        'Use when online (database).
        ' Only this constructor creates c_Mess and c_DFDB. An instance made with New() has
        ' neither, so OpenDocument's missing-file message and GetRoundVal's lookup fail inside
        ' their Catch blocks.
        c_Mess = New calsaVel.Messages(bLangFileOK, sMessLngFile)                                            'CLASS: Error message Class
        c_DFDB = New DataFunctionsDB(bLangFileOK, sMessLngFile, nDatabaseType, blldf1)        'CLASS: database related DataFunctions.

        ' The grid-width and TempTables INI methods all use the file named here, so this must run
        ' before any of them.
        c_INI.INIFilename = c_INI.GetWindowsMivelorIni()
    End Sub

    ''' <summary>
    ''' DataFunctions class default constructor. 
    ''' </summary>
    ''' <remarks> </remarks>
    Public Sub New()

    End Sub

    'DB: OpenDocument
    ''' <summary>
    ''' This function opens a document from the properties given by passed parameters.
    ''' </summary>
    ''' <param name="sDocPathFile"></param> <param name="sBoxTitle"></param>
    ''' <remarks> </remarks>
    Public Sub OpenDocument(ByVal sDocPathFile As String, ByVal sBoxTitle As String)
        Dim p As New Process
        Dim sErr As String = String.Empty

        Try
            ' An empty path does nothing. A missing file shows message 1106 under the sBoxTitle
            ' caption. Any other path is handed to the shell, which opens it with its associated
            ' application.
            If (Len(sDocPathFile) > 0) Then
                ' Dir returns an empty string when nothing matches the path, and that is the test
                ' for a missing file.
                If (Len(Dir(sDocPathFile)) = 0) Then
                    MsgBox(c_Mess.ShowMessage(1106), MsgBoxStyle.Exclamation, sBoxTitle)
                Else
                    Dim proc As New Diagnostics.Process()

                    With proc.StartInfo
                        .FileName = sDocPathFile
                        ' Shell execution is what lets the "open" verb launch a document rather
                        ' than only an executable.
                        .UseShellExecute = True
                        .Verb = "open"
                    End With

                    proc.Start()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    'DB: GetTemporaryFilename
    ''' <summary>
    ''' Get a temporary filename. 
    ''' </summary>
    ''' <param name="g_sAppPath"></param>
    ''' <remarks></remarks>
    Public Function GetTemporaryFilename(ByVal g_sAppPath As String) As String
        Dim sTmp As String = String.Empty
        Dim sTmp2 As String = String.Empty
        Dim sTest As String = String.Empty

        Try
            ' GetTempFileName also creates an empty file under the unique name, so that file is
            ' deleted at once and only its name is reused.
            sTest = My.Computer.FileSystem.GetTempFileName()                        'Just fetch a free filename.

            Kill(sTest)

            ' The name from F.GetFilename gets an .mdb suffix and is joined straight onto
            ' g_sAppPath, so that path must end with a separator.
            sTest = F.GetFilename(sTest)
            sTest = sTest & ".mdb"

            sTmp = sTmp & g_sAppPath & sTest                                        'Built temp path of mivelor\yourname.mdb
            sTmp2 = sTmp2 & g_sAppPath & "Temp.mdb"                                 'Built temp path of mivelor\temp.mdb

            ' File.Copy without overwrite throws when the target exists, so the target is deleted
            ' first. When it does not exist, Kill raises error 53 and the Catch does the copy
            ' instead.
            Kill(sTmp)
            File.Copy(sTmp2, sTmp)
        Catch ex As Exception
            If Err.Number = 53 Then
                File.Copy(sTmp2, sTmp)
            Else
                ' Any other failure returns the string "1" instead of a path.
                Return 1
            End If
        End Try

        Return sTmp
    End Function

    'DB: SaveGridWidth
    ''' <summary>
    ''' Save Grid Width to Windows INI. 
    ''' </summary>
    ''' <param name="sName"></param> <param name="obj"></param>
    ''' <remarks></remarks>
    Public Sub SaveGridWidth(ByVal sName As String, ByVal obj As Object)
        Dim n As Integer
        Dim sWidth As String = ""

        Try
            ' obj is late bound. It must expose columns with count and Width, plus name; otherwise
            ' the Catch ends the method before anything is saved.
            For n = 0 To obj.columns.count - 1
                If sWidth <> "" Then
                    sWidth = sWidth & ";"
                End If

                sWidth = sWidth & obj.columns(n).Width.ToString
            Next

            ' Saved in section GridWidths under sName & "_" & grid name, with widths joined by ";"
            ' such as "120;80;200". The Grids-section methods below use a different section and
            ' key shape.
            c_INI.SaveProfileString("GridWidths", sName & "_" & obj.name, sWidth, "")
        Catch ex As Exception

        End Try
    End Sub

    'DB: GetValue
    ''' <summary>
    ''' Get numeric value of a string containing non-numeric values 
    ''' </summary>
    ''' <param name="sVar"></param> <param name="bWhat"></param>
    ''' <remarks></remarks>
    Function GetValue(ByVal sVar As String, Optional ByVal bWhat As Boolean = False) As Double
        Dim nTemp As Double

        Try
            ' Tried in this order: numeric text, then a date converted to its OLE Automation
            ' serial, then the text of True, which becomes -1. Anything else gives 0, so "1500"
            ' gives 1500 and "abc" gives 0.
            If (IsNumeric(sVar)) Then
                nTemp = CDbl(sVar)
            ElseIf (IsDate(sVar)) Then
                nTemp = CDate(sVar).ToOADate
                ' A serial of exactly 0.5, such as a time-only noon value, is turned into 0.
                If (nTemp = 0.5) Then nTemp = 0
            ElseIf (sVar = Format(True)) Then
                nTemp = -1
            Else
                nTemp = 0
            End If
        Catch ex As Exception

        End Try

        Return nTemp
    End Function

    'DB: GetBoolean
    ''' <summary>
    ''' Returns boolean value 
    ''' </summary>
    ''' <param name="sTemp"></param>
    ''' <remarks></remarks>
    Function GetBoolean(ByVal sTemp As String) As Boolean
        Try
            ' Blank or whitespace gives False. Otherwise CBool accepts "True"/"False" or numeric
            ' text, so "0" gives False and "-1" gives True. Text it cannot convert reaches the
            ' Catch and also gives False.
            If (Trim(sTemp) = "") Then Return False

            Return CBool(sTemp)
        Catch ex As Exception
            Return False
        End Try
    End Function

    'DB: GetDate
    ''' <summary>
    ''' Fetch Date from Access Database.
    ''' </summary>
    ''' <param name="sTemp1"></param>
    ''' <remarks></remarks>
    Function GetDate(ByVal sTemp1 As Object) As String
        Dim sRetDate As String = String.Empty
        Dim sTemp2 As String

        Try
            ' Nothing or blank input returns an empty string. Otherwise the input's own text is
            ' returned unchanged once it proves to be a valid date.
            If (Not IsNothing(sTemp1)) Then
                sTemp2 = sTemp1.ToString()
                If (Trim(sTemp2) = "") Then
                    sRetDate = ""
                Else
                    ' Date.Parse follows the current culture. A serial above 0 keeps the text; a
                    ' value at or before the OLE Automation epoch gives "", and so does
                    ' unparseable text through the Catch.
                    If (Date.Parse(sTemp2).ToOADate() > 0) Then
                        sRetDate = sTemp2
                    Else
                        sRetDate = ""
                    End If
                End If
            End If
        Catch ex As Exception
            sRetDate = ""
        End Try

        Return sRetDate
    End Function

    'DB: GetValue1
    ''' <summary>
    ''' Get Numeric Value 
    ''' </summary>
    ''' <param name="sWhatString"></param>
    ''' <remarks></remarks>
    Public Function GetValue1(ByVal sWhatString As String) As Double
        Dim sTemp As String = String.Empty
        Dim ss1, ss2 As String
        Dim k As Short
        Dim v As String

        Try
            ss1 = sWhatString
            ' Builds a parsable number character by character. Digits are kept, a sign is kept
            ' only in the first position, the configured decimal character becomes "." and
            ' everything else is dropped. With "," as decimal character, "-1.234,50 kg" becomes
            ' "-1234.50" before F.GVal.
            For k = 1 To Len(ss1)
                ss2 = Mid(ss1, k, 1)
                Select Case ss2
                    Case "0" To "9"
                        v = ss2
                    Case "+", "-"
                        If (k = 1) Then
                            v = ss2
                        Else
                            v = ""
                        End If
                    Case c_iniVars.GetDecimalChar
                        v = "."
                    Case Else
                        v = ""
                End Select

                sTemp = sTemp & v
            Next
        Catch ex As Exception

        End Try

        Return F.GVal(sTemp)
    End Function

    'DB: Get100Code
    ''' <summary>
    ''' Get ESBR code. 
    ''' </summary>
    ''' <param name="sWhat"></param>
    ''' <remarks></remarks>
    Public Function Get100Code(ByVal sWhat As String) As String
        Dim sInput() As String = Nothing
        Dim sRetCode As String = String.Empty

        ' Non-empty input must contain a run of 100 spaces; the text after the first such run is
        ' returned trimmed. Without one, index 1 does not exist and, with no Try here, the
        ' exception reaches the caller.
        If (sWhat = "") Then
            sRetCode = ""
        Else
            sInput = Split(sWhat, Space(100))
            sRetCode = Trim(sInput(1))
        End If

        Return sRetCode
    End Function

    'DB: CreateutField
    ''' <summary>
    ''' Create SQL audit part of "WHERE" 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CreateutField(ByVal sField As String) As String
        Get
            Dim sWhere As String = String.Empty

            Return sWhere
        End Get
        Set(ByVal value As String)
            sField = value
        End Set
    End Property

    'DB: GetDocImage
    ''' <summary>
    ''' Parse filename extensions to return document image number.
    ''' </summary>
    ''' <param name="sWhat"></param>
    ''' <remarks></remarks>
    Function GetDocImage(ByVal sWhat As String) As Short
        Dim sWhere As String = String.Empty
        Dim nImg As Short

        ' 2 is the default image number for empty input, names shorter than four characters,
        ' unknown extensions and any error.
        nImg = 2
        Try
            If (sWhat <> "") Then
                If (sWhat.Length >= 4) Then

                    ' sWhere is taken with F.Right(sWhat, 4), so a three-letter extension such as
                    ' ".pdf" fills it completely and starts with the dot.
                    sWhere = F.Right(sWhat, 4)

                    ' A name ending in ".LL" is matched before any other check and gets image 18.
                    If (F.Right(sWhere, 3) = ".LL") Then
                        nImg = 18
                    ElseIf (F.Left(sWhere, 1) <> ".") Then
                        sWhere = F.Right(sWhat, 5)
                        If (UCase(F.Right(sWhat, 7)) = ".FPHTML") Then sWhere = F.Right(sWhat, 7)
                        Select Case UCase(sWhere)
                            Case ".MDB", ".MDBX"     '.mdb, .mdbx
                                nImg = 0
                            Case ".XLS", ".XLSX"  '.xls, .xlsx  
                                nImg = 3
                            Case ".FPHTML"          '.fphtml
                                nImg = 6
                            Case ".HTML", ".HTM", ".PHP" '.html, .htm, .php
                                nImg = 7

                            Case ".MOV", ".AVI", ".MP3", ".DIVX"  '.mov, .avi, .mp3, .divx
                                nImg = 9
                            Case ".PPT", ".PPTX" '.ppt
                                nImg = 14
                            Case ".PUB", ".PUBX" '.pub
                                nImg = 15
                            Case ".DOC", ".DOCX" '.doc .docx
                                nImg = 17
                            Case Else
                                nImg = 2
                        End Select

                    Else
                        ' Three-letter extensions are matched here, for example "a.pdf" gives 12
                        ' and "a.zip" gives 16, and comparison is on the upper-cased value so case
                        ' does not matter.
                        Select Case UCase(sWhere)
                            Case ".MDB", ".MDBX"     '.mdb, .mdbx
                                nImg = 0
                            Case ".BMP"
                                nImg = 1
                            Case ".XLS", ".XLSX"  '.xls, .xlsx  
                                nImg = 3
                            Case ".FLV"             '.flv
                                nImg = 4
                            Case ".FLD"            '.fld
                                nImg = 5
                            Case ".FPHTML"          '.fphtml
                                nImg = 6
                            Case ".HTML", ".HTM", ".PHP" '.html, .htm, .php
                                nImg = 7

                            Case ".MOV", ".AVI", ".MP3", ".DIVX"  '.mov, .avi, .mp3, .divx
                                nImg = 9
                            Case ".TXT", ".LIC", ".INI"           '.txt .lic .ini
                                nImg = 10
                            Case ".PST"           '.pst
                                nImg = 11
                            Case ".PDF"           '.pdf
                                nImg = 12
                            Case ".PSD"          '.psd
                                nImg = 13
                            Case ".PPT", ".PPTX" '.ppt
                                nImg = 14
                            Case ".PUB", ".PUBX" '.pub
                                nImg = 15
                            Case ".RAR", ".ZIP" '.rar # .zip
                                nImg = 16
                            Case ".DOC", ".DOCX" '.doc .docx
                                nImg = 17
                            Case Else
                                nImg = 2
                        End Select
                    End If
                End If
            End If
        Catch ex As Exception
            Return 2
        End Try

        Return nImg
    End Function

    'DB: GetRoundVal
    ''' <summary>
    ''' Round Value to progam defined no of dec. places.
    ''' </summary>
    ''' <param name="dWhatNum"></param>
    ''' <remarks></remarks>
    Function GetRoundVal(ByVal dWhatNum As Double) As Double
        Dim dblIntPart As Double
        Dim dblIntDecPlaces As Double
        Dim nDecPlaces As Integer
        Dim sTemp As String
        Dim nSignOfVariable As Integer
        Dim sVarArray() As String

        Try
            ' Needs the parameterised constructor and SetCompanyCurrency. With c_DFDB Nothing the
            ' call fails and the amount is returned unrounded.
            sTemp = CStr(c_DFDB.ReturnCurrencyInfo(g_sCompanyCurrency, 4))
            ' The company currency leads to a format code, and that code decides how the
            ' fractional part is rounded below.
            nDecPlaces = c_DFDB.ReturnFormatInfo(CLng(sTemp), 0)

            ' The magnitude is rounded and the sign is put back at the end. Zero is given sign 1
            ' so the final product keeps the rounded magnitude.
            nSignOfVariable = Math.Sign(dWhatNum)
            If (nSignOfVariable = 0) Then nSignOfVariable = 1

            dblIntPart = Int(Math.Abs(dWhatNum))

            ' Appending the decimal character guarantees a second split element, so a whole number
            ' such as 5 becomes "5." and a fraction of 0. Val always reads "." as the decimal
            ' point, which makes the "0." prefix culture independent.
            sTemp = CStr(dWhatNum) & c_iniVars.GetDecimalChar
            sVarArray = Split(sTemp, c_iniVars.GetDecimalChar)
            dblIntDecPlaces = Val("0." & sVarArray(1))

            With dblIntDecPlaces
                ' Only the fraction is rounded, and CInt rounds halves to the even neighbour. Any
                ' code other than 0 to 3 leaves the fraction, and so the amount, unrounded.
                Select Case nDecPlaces
                    Case 0          'whole and or half numbers
                        ' Rounds to the nearest 0.05: 12.37 gives 0.37 × 20 = 7.4, which becomes
                        ' 7, then 0.35, so the result is 12.35.
                        dblIntDecPlaces = CInt(dblIntDecPlaces * 20.0) / 20.0
                    Case 1          'Round and normal numbers
                        dblIntDecPlaces = CInt(dblIntDecPlaces * 100.0) / 100.0
                    Case 2          'Round and 1 dec  numbers
                        dblIntDecPlaces = CInt(dblIntDecPlaces * 10.0) / 10.0
                    Case 3          'Round and no dec numbers
                        ' Rounds to a whole number: 12.6 has fraction 0.6, CInt gives 1, and the
                        ' result is 13.
                        dblIntDecPlaces = CInt(dblIntDecPlaces)
                End Select
            End With

        Catch ex As Exception
            Return dWhatNum
        End Try

        ' For -2.345 with code 1: integer part 2, fraction 0.345 × 100 = 34.5, CInt to even gives
        ' 34, and the result is (2 + 0.34) × -1 = -2.34.
        Return ((dblIntPart + dblIntDecPlaces) * nSignOfVariable)
    End Function

    'DB: GetRoundValA
    ''' <summary>
    ''' Round Value to 2 decimal places.
    ''' </summary>
    ''' <param name="dWhatNum"></param>
    ''' <remarks></remarks>
    Function GetRoundValA(ByVal dWhatNum As Double) As Double
        Dim dblIntPart As Double
        Dim sVarArray() As String
        Dim dblIntDecPlaces As Double
        Dim nSignOfVariable As Integer

        Try
            ' Same split-and-round steps as GetRoundVal, fixed to two places and with no database
            ' lookup, so it also works on an instance made with New(). For example, 7.456 gives
            ' 45.6, then 46, then 7.46.
            nSignOfVariable = Math.Sign(dWhatNum)
            If (nSignOfVariable = 0) Then nSignOfVariable = 1

            dblIntPart = Int(Math.Abs(dWhatNum))

            Dim sTemp As String = CStr(dWhatNum) & c_iniVars.GetDecimalChar
            sVarArray = Split(sTemp, c_iniVars.GetDecimalChar)
            dblIntDecPlaces = Val("0." & sVarArray(1))

            ' Halves go to the even neighbour: a fraction of 0.125 gives 12.5, then 12, so 3.125
            ' becomes 3.12.
            dblIntDecPlaces = CInt(dblIntDecPlaces * 100.0) / 100.0

        Catch ex As Exception

        End Try

        Return ((dblIntPart + dblIntDecPlaces) * nSignOfVariable)
    End Function

    'DB: GetNetworkDrive
    ''' <summary>
    ''' Get network drive. 
    ''' </summary>
    ''' <param name="sPathName"></param>
    ''' <remarks></remarks>
    Public Function GetNetworkDrive(ByVal sPathName As String) As String
        Dim nDType As Short
        Dim sDrive As String = String.Empty
        Dim sPath As String = String.Empty

        Try
            sPath = sPathName
            ' Only the first character is treated as a drive letter. For a remote drive the
            ' two-character "Z:" prefix is replaced by the mapped remote name before F.GetPath
            ' runs. Local paths go to F.GetPath unchanged.
            sDrive = F.Left(sPath, 1)
            nDType = GetDriveType(sDrive & ":\")
            If (nDType = 4) Then
                sPath = GetRemotePath(sDrive)
                sPath = sPath & F.Right(sPathName, Len(sPathName) - 2)
                sPath = F.GetPath(sPath)
            Else
                sPath = F.GetPath(sPathName)
            End If
        Catch ex As Exception

        End Try

        Return sPath
    End Function

    'DB: GetRemotePath
    ''' <summary>
    ''' Get the mapped (remote) drive
    ''' </summary>
    ''' <param name="sWhatDrive"></param>
    ''' <remarks></remarks>
    Public Function GetRemotePath(ByVal sWhatDrive As String) As String
        Dim pos As Integer
        Dim size As Integer
        Dim lRet As Integer
        Dim sDrive As String
        Dim sReturn As String
        Dim sRemote As String = String.Empty

        sDrive = Trim(sWhatDrive)

        If (InStr(sDrive, ":") = 0) Then sDrive = sDrive & ":"

        ' The API writes into this preallocated 250-character buffer and receives its size through
        ' size.
        sRemote = Space(250)
        size = 250
        lRet = WNetGetConnection(sDrive, sRemote, size)

        If (lRet = 0) Then
            ' The remote name ends at the first null character, and the padding after it is
            ' discarded. Without a null, the buffer is trimmed.
            pos = InStr(sRemote, Chr(0))
            If (pos > 0) Then
                sDrive = F.Left(sRemote, pos - 1)
            Else
                sDrive = Trim(sRemote)
            End If
        End If

        ' When the call fails, for example on a local or unmapped drive, the input normalised with
        ' a colon such as "Z:" comes back instead of a remote name.
        sReturn = sDrive
        Return sReturn
    End Function

    'DB: MakeDirectory
    ''' <summary>
    '''  Create directory if it does not exist
    ''' </summary>
    ''' <param name="sWhatPath"></param>
    ''' <param name="sFilename"></param>
    ''' <param name="bError"></param>
    ''' <remarks></remarks>
    Public Sub MakeDirectory(ByVal sWhatPath As String, ByVal sFilename As String, ByVal bError As Boolean)
        Dim bTemp As Boolean
        Dim nPos, nLastPos As Short
        Dim sTemp As String
        Dim sName As String
        Dim sLeft As String
        Dim sRight As String
        Dim nTempPos As Short

        Try
            sTemp = sWhatPath
            ' Separator search starts at position 3, so on a path like "C:\a\b\" the first hit is
            ' the root's backslash.
            nLastPos = 3
            If (bError) Then
                ' Here the path is first rebuilt from the GetRemoteName result plus the part of
                ' sWhatPath beyond that result's length; the folder walk that follows is the same
                ' as in the other branch.
                sTemp = GetRemoteName(sTemp)
                sLeft = Right(sWhatPath, F.Length(sWhatPath) - F.Length(sTemp))
                sRight = Right(sTemp, F.Length(sTemp) - 2)
                nTempPos = InStr(1, sRight, "\")
                If (nTempPos > 0) Then
                    sTemp = Right(sRight, F.Length(sRight) - nTempPos)
                    If (Right(sTemp, 1) = "\") Then
                        sTemp = Left(sTemp, F.Length(sTemp) - 1)
                    End If
                    sTemp = sTemp & ":\"
                End If
                sTemp = sTemp & sLeft

                sName = sTemp
                ' Walks each backslash and creates any missing folder up to it. It stops when the
                ' whole path exists, when no backslash remains, or when a creation did not produce
                ' a valid folder. Only segments followed by "\" are created: "C:\a\b" creates
                ' "C:\a" but not "b", so the path needs a trailing backslash.
                Do Until (ValDir(sName))
                    nPos = InStr(nLastPos, sName, "\")
                    If (nPos = 0) Then Exit Do

                    If (Not ValDir(Left(sName, nPos))) Then
                        If (bTemp = True) Then
                            MkDir(Left(sName, nPos - 1))
                            If (Not ValDir(Left(sName, nPos))) Then Exit Do
                        End If
                    End If
                    ' The first separator found, the root, is never passed to MkDir because bTemp
                    ' is still False on that pass.
                    bTemp = True
                    nLastPos = nPos + 1
                Loop

                sFilename = sWhatPath & sFilename
            Else
                sName = sTemp
                ' The same walk as above, run on sWhatPath as given.
                Do Until (ValDir(sName))
                    nPos = InStr(nLastPos, sName, "\")
                    If (nPos = 0) Then Exit Do

                    If (Not ValDir(Left(sName, nPos))) Then
                        If (bTemp = True) Then
                            MkDir(Left(sName, nPos - 1))
                            If (Not ValDir(Left(sName, nPos))) Then Exit Do
                        End If
                    End If
                    bTemp = True
                    nLastPos = nPos + 1
                Loop

                sFilename = sWhatPath & sFilename
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    'DB: GetRemoteName
    ''' <summary>
    ''' Given Path, get the remote drive letters. 
    ''' </summary>
    ''' <param name="sWhatPath"></param>
    ''' <remarks></remarks>
    Public Function GetRemoteName(ByVal sWhatPath As String) As String
        Dim nNextPos As Short
        Dim sPath As String
        Dim sResult As String = String.Empty
        Dim sDrive As String

        Try
            If (sWhatPath <> "") Then
                sDrive = UCase(sWhatPath)
                sDrive = F.GetFilename(sDrive)
                sPath = F.GetPath(sWhatPath)
                ' UNC paths resolve to their \\server\share root through GetSharedRes.
                ' Drive-letter paths are resolved only when the drive is remote, and local drives
                ' return an empty string.
                If (Left(sPath, 2) = "\\") Then
                    sResult = GetSharedRes(sPath)
                Else
                    nNextPos = F.Length(sPath) - 2
                    sDrive = UCase(Left(sPath, 1))
                    ' nNextPos is reused to hold the drive type, and the value computed on the
                    ' line above is overwritten.
                    nNextPos = GetDriveType(sDrive & ":\")
                    Select Case nNextPos
                        Case 4 'remote
                            sResult = GetRemotePath(sDrive)
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try

        Return sResult
    End Function

    'DB: ValDir
    ''' <summary>
    ''' Check to see if Directory path given is valid.
    ''' </summary>
    ''' <param name="sDir"></param>
    ''' <remarks></remarks>
    Public Function ValDir(ByVal sDir As String) As Boolean
        Dim d_a As Short

        Try
            ' GetAttr throws when the path does not exist, so reaching the next line means the
            ' folder is valid. A trailing backslash is added first so that "C:\a" and "C:\a\" are
            ' treated alike.
            If (Right(sDir, 1) <> "\") Then sDir = sDir & "\"
            d_a = GetAttr(sDir)
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    'DB: GetSharedRes
    ''' <summary>
    '''  Get the root of a DOS path
    ''' </summary>
    ''' <param name="sWhat"></param>
    ''' <remarks></remarks>
    Public Function GetSharedRes(ByVal sWhat As String) As String
        Dim nPos, nCurPos, nLen As Short
        Dim bFound As Boolean
        Dim sTemp As String = String.Empty

        Try
            nCurPos = 0
            nLen = F.Length(sWhat)
            ' Scanning from position 3 skips the leading "\\". The result runs up to and including
            ' the second backslash after it: "\\srv\share\dir\" gives "\\srv\share\". With fewer
            ' than two, the result stays empty.
            For nPos = 3 To nLen
                If (Mid(sWhat, nPos, 1) = "\") Then
                    If (bFound = True) Then
                        nCurPos = nPos
                        Exit For
                    Else
                        bFound = True
                    End If
                End If
            Next

            If (nCurPos > 0) Then sTemp = Left(sWhat, nCurPos)
        Catch ex As Exception

        End Try

        Return sTemp
    End Function

    'DB: EraseGridWidths
    ''' <summary>
    '''  Erase the saved grid widths in the Windows INI.
    ''' </summary>
    ''' <param name="sForm"></param> <param name="nGrid"></param>
    ''' <remarks></remarks>
    Public Sub EraseGridWidths(ByVal sForm As String, ByVal nGrid As Short)
        Dim sTemp As String = ""
        Dim sSession As String

        Try
            ' The key is the form name plus the grid number without Str's leading space, e.g.
            ' "Orders" and 2 give "Orders2". This is the key SaveGridWidths1 writes, and an empty
            ' value is stored under it.
            sSession = Trim(sForm) & Trim(Str(nGrid))
            c_INI.SaveProfileString("Grids", sSession, sTemp, "")
        Catch ex As Exception

        End Try

        Return
    End Sub

    'DB: GetGridColNames
    ''' <summary>
    ''' Get Grid Column names. 
    ''' </summary>
    ''' <param name="sWhatAppName"></param> <param name="nNumGrids"></param> <param name="g_sFrmLngFile"></param> <param name="sGridNames"></param>
    ''' <remarks></remarks>
    Public Sub GetGridColNames(ByVal sWhatAppName As String, ByVal nNumGrids As Short, ByVal g_sFrmLngFile As String, ByRef sGridNames() As String)
        Dim sGRD As String
        Dim sGrid As String
        Dim nGrid As Short

        Try
            ' Reads keys "GRD-0", "GRD-1" and so on. Only non-empty values overwrite sGridNames,
            ' so the caller's defaults stay for missing keys. The array must have at least
            ' nNumGrids elements, or the Catch stops the loop early.
            For nGrid = 0 To nNumGrids - 1
                sGRD = "GRD-" & Format(nGrid, "")
                sGrid = c_INI.ReadProfileString(sWhatAppName, sGRD, g_sFrmLngFile)
                If (sGrid.Length > 0) Then sGridNames(nGrid) = Trim(sGrid.ToString)
            Next
        Catch ex As Exception

        End Try
    End Sub

    'DB: GetGridWidths
    ''' <summary>
    ''' Get Grid Widths. 
    ''' </summary>
    ''' <param name="sAppName"></param> <param name="nGrd"></param> <param name="nCols"></param> <param name="nGridWidth"></param>
    ''' <remarks></remarks>
    Public Sub GetGridWidths(ByVal sAppName As String, ByVal nGrd As Short, ByVal nCols As Short, ByRef nGridWidth() As Short)
        Dim nPos1, nPos, nLngth As Short
        Dim sSep As String
        Dim sCellWidths As String
        Dim sCell As String
        Dim sSession As String
        Dim nCol As Short
        Dim sTemp As String

        Try
            sSep = ";"
            ' The key matches SaveGridWidths1 and EraseGridWidths, e.g. "Orders" and 2 give
            ' "Orders2".
            sSession = sAppName & nGrd
            sTemp = c_INI.ReadProfileString("GRIDS", sSession, "")
            If (sTemp.Length > 0) Then
                sCellWidths = Trim(sTemp)
                nLngth = 1
                For nCol = 0 To nCols - 1             '0 based
                    ' nLngth marks where the current width starts, and nPos is the next ";" from
                    ' there.
                    nPos = InStr(nLngth, sCellWidths, sSep)
                    ' A stored value without any ";" is not applied at all, so a single saved
                    ' width leaves nGridWidth untouched.
                    If (nPos = 0 And nLngth = 1) Then                 'only 1 column?
                        Exit For
                    ElseIf (nPos > 0) Then
                        sCell = Mid(sCellWidths, nLngth, nPos - nLngth)
                    Else
                        sCell = Mid(sCellWidths, nLngth)
                    End If
                    ' Zero or non-numeric widths become 1 so that no column is stored with zero
                    ' width.
                    If (F.GVal(sCell) = 0) Then sCell = "1"
                    nGridWidth(nCol) = F.GVal(sCell)
                    ' After the last item nPos is 0, so nLngth returns to 1. If nCols exceeds the
                    ' stored count, later columns are read again from the start, e.g. "10;20" with
                    ' three columns gives 10, 20, 10.
                    nLngth = nPos + 1
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    'DB: GetGridWidths2
    ''' <summary>
    ''' Get Grid Widths with company no. 
    ''' </summary>
    ''' <param name="sCoNr"></param> <param name="sAppName"></param> <param name="nGrd"></param> <param name="nCols"></param> <param name="nGridWidth"></param>
    ''' <remarks></remarks>
    Public Sub GetGridWidths2(ByVal sCoNr As String, ByVal sAppName As String, ByVal nGrd As Short, ByVal nCols As Short, ByRef nGridWidth() As Short)
        Dim nPos1, nPos, nLngth As Short
        Dim sSep As String
        Dim sCellWidths As String
        Dim sCell As String
        Dim sSession As String
        Dim nCol As Short
        Dim sTemp As String

        Try
            sSep = ";"
            ' Same parsing as GetGridWidths; the key adds the company number in front and matches
            ' the one SaveGridWidths builds.
            sSession = sCoNr & sAppName & nGrd
            sTemp = c_INI.ReadProfileString("GRIDS", sSession, "")
            If (sTemp.Length > 0) Then
                sCellWidths = Trim(sTemp.ToString)
                nLngth = 1
                For nCol = 0 To nCols - 1             '0 based
                    nPos = InStr(nLngth, sCellWidths, sSep)
                    If (nPos = 0 And nLngth = 1) Then                 'only 1 column?
                        Exit For
                    ElseIf (nPos > 0) Then
                        sCell = Mid(sCellWidths, nLngth, nPos - nLngth)
                    Else
                        sCell = Mid(sCellWidths, nLngth)
                    End If
                    If (F.GVal(sCell) = 0) Then sCell = "1"
                    nGridWidth(nCol) = F.GVal(sCell)
                    nLngth = nPos + 1
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    'DB: SaveGridWidths
    ''' <summary>
    ''' Save Grid Widths including Company No in session name. 
    ''' </summary>
    ''' <param name="sCoNr"></param> <param name="sAppName"></param> <param name="nGrd"></param> <param name="nCols"></param> <param name="grd"></param>
    ''' <remarks></remarks>
    Public Sub SaveGridWidths(ByVal sCoNr As String, ByVal sAppName As String, ByVal nGrd As Short, ByVal nCols As Short, ByVal grd As Object)
        Dim nCell As Short
        Dim sSep As String
        Dim sCellWidths As String = String.Empty
        Dim sCell As String
        Dim sSession As String

        Try
            sSep = ";"
            ' Widths are joined with ";" in column order. The key is company number, app name and
            ' grid number, as GetGridWidths2 expects.
            sSession = sCoNr & sAppName & nGrd
            For nCell = 0 To nCols - 1             '0 based
                ' Str puts a leading space before non-negative numbers, and Trim strips it, so 120
                ' is stored as "120".
                sCell = Trim(Str(grd.Columns(nCell).Width))
                If (nCell = 0) Then
                    sCellWidths = sCell
                Else
                    sCellWidths = sCellWidths & sSep & sCell
                End If
            Next

            c_INI.SaveProfileString("Grids", sSession, sCellWidths, "")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Save Grid Widths including Company No in session name
    ''' </summary>
    ''' <param name="sAppName"></param><param name="nGrd" >The <see cref="Integer" /> grid</param>
    ''' <param name="nCols"></param><param name="ssdg">The <see cref="Object" /> ssdg</param>
    ''' <remarks></remarks>
    Public Sub SaveGridWidths1(ByVal sAppName As String, ByVal nGrd As Integer, ByVal nCols As Integer, ByVal ssdg As Object)
        Dim nCell As Integer
        Dim sSep As String
        Dim sCellWidths As String = String.Empty
        Dim sCell As String
        Dim sSession As String

        Try
            sSep = ";"
            ' The key omits the company number, matching GetGridWidths and EraseGridWidths.
            sSession = sAppName & nGrd
            For nCell = 0 To nCols - 1             '0 based
                sCell = Trim(Str(ssdg.Columns(nCell).Width))
                If (nCell = 0) Then
                    sCellWidths = sCell
                Else
                    sCellWidths = sCellWidths & sSep & sCell
                End If
            Next

            c_INI.SaveProfileString("Grids", sSession, sCellWidths, "")
        Catch ex As Exception

        End Try
    End Sub

    'DB: CheckIfRemote
    ''' <summary>
    ''' Check if Path is remote. 
    ''' </summary>
    ''' <param name="sWhatPath"></param>
    ''' <remarks></remarks>
    Public Function CheckIfRemote(ByVal sWhatPath As String) As Short
        Dim sType As Object
        Dim nCnt As Short
        Dim sDrive As String

        Try
            ' Only paths containing ":" are tested, and the first character is taken as the drive
            ' letter. Letters B to Z are queried, while "A" and non-letters leave the result at 0.
            If (sWhatPath <> "" AndAlso InStr(sWhatPath, ":") > 0) Then
                sDrive = UCase(F.Left(sWhatPath, 1))
                nCnt = Asc(sDrive) - 65
                If ((nCnt > 0) And (nCnt < 26)) Then
                    sType = GetDriveType(sDrive & ":\")
                    ' True converts to the Short value -1, so a remote drive returns -1 and every
                    ' other case returns 0.
                    CheckIfRemote = (sType = 4)
                End If
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Return check digit for the given code. 
    ''' </summary>
    ''' <param name="sWhatNumber"></param>
    ''' <remarks>Modulo 10 recursive Check Digit Calculation</remarks>
    Public Function ReturnCheckDigit(ByVal sWhatNumber As String) As Integer
        ' Static locals keep the digit table across calls, so it is filled only on the first call,
        ' when nInit is still 0.
        Static nInit As Integer
        Static srow(10) As String
        Dim i, nrow, ncol, nextdigit As Integer
        Dim sDigit As String

        Try
            If (Not nInit) Then
                srow(0) = "09468271350"
                srow(1) = "94682713509"
                srow(2) = "46827135098"
                srow(3) = "68271350947"
                srow(4) = "82713509466"
                srow(5) = "27135094685"
                srow(6) = "71350946824"
                srow(7) = "13509468273"
                srow(8) = "35094682712"
                srow(9) = "50946827131"
                nInit = True
            End If

            nrow = 0
            ' Each digit d selects column d + 1 of the current row, and the digit found there
            ' becomes the next row. Non-digit characters are skipped, so "12-34" and "1234" give
            ' the same result.
            For i = 1 To Len(sWhatNumber)
                sDigit = Mid(sWhatNumber, i, 1)
                If sDigit Like "[0-9]" Then                           'is a number?
                    ncol = F.GVal(Mid(sWhatNumber, i, 1)) + 1
                    nrow = F.GVal(Mid(srow(nrow), ncol, 1))
                End If
            Next
            ' The check digit is the last character of the final row. Empty or digit-free input
            ' stays on row 0 and returns its last character.
            ReturnCheckDigit = F.GVal(F.Right(srow(nrow), 1))
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Return check digit for the given code. 
    ''' </summary>
    ''' <param name="sWhatNumber"></param>
    ''' <remarks>Modulo 11 Check Digit Calculation</remarks>
    Public Function ReturnCheckDigit11(ByVal sWhatNumber As String) As Integer
        Dim nPos, n As Integer
        Dim nSum As Double
        Dim nDigit As Integer
        Dim sWeights As String
        Dim nWeight As Integer
        Dim sModulo As String

        Try
            ' Weights 2 to 7 are applied from the rightmost digit leftwards and restart at 2 after
            ' 7. Non-digits are skipped without using up a weight.
            sWeights = "234567"
            nWeight = 0
            For nPos = Len(sWhatNumber) To 1 Step -1
                sModulo = Mid(sWhatNumber, nPos, 1)
                If sModulo Like "[0-9]" Then                            '0 to 9 is valid

                    nWeight = nWeight + 1                               'Increment Weight counter
                    If nWeight > 6 Then nWeight = 1                     'If Weight is greater than 6, start at 1

                    nSum = nSum + Val(sModulo) * Val(Mid(sWeights, nWeight, 1))
                End If
            Next

            ' For "123": 3×2 + 2×3 + 1×4 = 16, and 16 Mod 11 = 5, so the result is 6. A remainder
            ' of 0 returns 0, while a remainder of 1 returns 10, which is not a single digit.
            nDigit = nSum Mod 11
            If nDigit = 0 Then
                Return 0
            End If

            Return (11 - nDigit)
        Catch ex As Exception

        End Try
    End Function

    'DB: ParseText
    ''' <summary>
    ''' Return the given item of a ";" separated text.
    ''' </summary>
    ''' <param name="sWhat"></param><param name="nWhat"></param>
    ''' <remarks></remarks>
    Private Function ParseText(ByVal sWhat As String, ByVal nWhat As Integer) As String
        Dim nPos As Integer
        Dim nFnd As Integer
        Dim bFnd As Boolean
        Dim sRetVal As String = String.Empty
        Dim nCnt As Integer
        Dim nLast As Integer
        Dim nLen As Integer

        Try
            ' Returns the nWhat-th item, counted from 1, of a ";" list. For "a;bb;c", 2 gives
            ' "bb", 3 gives "c" because the last item runs to the end, and 4 gives "". Values of 1
            ' or less give the first item.
            nLen = Len(sWhat)
            nCnt = 0
            nPos = 0
            nFnd = 0
            Do
                nCnt = nCnt + 1
                nFnd = nPos + 1
                nPos = InStr(nFnd, sWhat, ";")
                If (nPos = 0) Then
                    If (nCnt < nWhat) Then
                        bFnd = False
                    Else
                        nLast = nLen + 1
                        bFnd = True
                    End If
                    Exit Do
                ElseIf (nCnt >= nWhat) Then
                    nLast = nPos
                    bFnd = True
                    Exit Do
                End If
            Loop
            If (bFnd) Then
                sRetVal = Mid(sWhat, nFnd, nLast - nFnd)
            Else
                sRetVal = ""
            End If
        Catch ex As Exception

        End Try

        Return sRetVal
    End Function

    'DB: ReturnPercent
    ''' <summary>
    ''' Format the given value as a whole percent.
    ''' </summary>
    ''' <param name="dTemp"></param>
    ''' <remarks></remarks>
    Public Function ReturnPercent(ByVal dTemp As Double) As String
        Dim sTemp As String = String.Empty

        Try
            ' The "0%" format multiplies by 100 and rounds to a whole number, so 0.256 gives
            ' "26%".
            sTemp = String.Format("{0:0%}", dTemp)
        Catch ex As Exception

        End Try

        Return sTemp
    End Function

    'DB: CopyFiles
    ''' <summary>
    ''' Copy a file from source to destination 
    ''' </summary>
    ''' <param name="sPath"></param> <param name="sFilename"></param> <param name="sDestTo"></param> <param name="sDestFilename"></param>
    ''' <remarks></remarks>
    Public Function CopyFiles(ByVal sPath As String, ByVal sFilename As String, ByVal sDestTo As String, ByVal sDestFilename As String) As String
        Dim sSource As String = String.Empty
        Dim sDestination As String = String.Empty
        Dim sRes As String = String.Empty

        Try
            ' Both folders get a trailing backslash before joining, so CopyFiles("C:\a", "x.mdb",
            ' "D:\b", "y.mdb") returns "D:\b\y.mdb". A missing source or any failure returns "".
            If (F.Right(sPath, 1) <> "\") Then sPath = sPath & "\"
            sSource = sPath & sFilename

            If (F.Right(sDestTo, 1) <> "\") Then sDestTo = sDestTo & "\"
            sDestination = sDestTo & sDestFilename

            If (sSource <> "") And (File.Exists(sSource)) Then
                If (Not Directory.Exists(sDestTo)) Then
                    Directory.CreateDirectory(sDestTo)
                End If

                If (File.Exists(sSource)) Then
                    ' An existing destination is deleted because File.Copy without overwrite would
                    ' throw on it.
                    If (File.Exists(sDestination)) Then
                        File.Delete(sDestination)
                    End If

                    File.Copy(sSource, sDestination)
                    sRes = sDestination
                End If
            End If
        Catch ex As Exception
            sRes = ""
        End Try

        Return sRes
    End Function

    'DB: SaveTemp2INI
    ''' <summary>
    ''' Save accmthtp to windows mivelor ini under the correct companynr 
    ''' </summary>
    ''' <param name="sName"></param> <param name="sCompanyNr"></param>
    ''' <remarks></remarks>
    Public Sub SaveTemp2INI(ByVal sName As String, ByVal sCompanyNr As String)
        Dim sString As String = vbNullString

        Try
            ' Names build up as a ";" list under the company number in section TempTables. A name
            ' already in the list is appended again.
            sString = c_INI.ReadProfileString("TempTables", sCompanyNr, "")
            If (sString = "") Then
                c_INI.SaveProfileString("TempTables", sCompanyNr, sName, "")
            Else
                sString = sString & ";" & sName
                c_INI.SaveProfileString("TempTables", sCompanyNr, sString, "")
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
