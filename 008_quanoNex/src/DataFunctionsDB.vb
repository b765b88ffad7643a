' Collects database helpers around a DatabaseFunctionBL instance: code/text settings, currency
' rounding and formatting, exchange rates, labels, user access checks, open-record registration
' and a size-capped log. Most methods build SQL text, run it through BLLDF against the main or
' company database, and read the first row of the returned view, with c_nDB choosing between #…#
' date literals and CONVERT(DATETIME, …, 101). Currency work chains lookups: a code gives a format
' number in Currencies, which selects a Currency Formats row whose rounding option, digits and
' separators feed ReturnRoundVal/ReturnRoundVal1 and the ReturnFormattedNum family, with c_iniVars
' as fallback. Methods that pass field or condition lists rebuild the shared arrField and arrWhere
' arrays before each BLLDF call, and most methods catch exceptions and return a default.
Imports melraNo.innGlobal
Imports fenmeTia.INIManager
Imports fenmeTia.InitVars
Imports vallaTro
Imports vallaTro.DatabaseFunctionBL
Imports fennoNex.DatabaseFunctionDA
Imports System.Math
Imports System

Public Class DataFunctionsDB

    ''' <summary>
    ''' Database type given to the constructor; 0 selects the #...# date literal forms and 1 the
    ''' CONVERT(DATETIME, ..., 101), dbo. and N'...' forms in the rate lookups and the log writer,
    ''' and it also steers value quoting in FindADORecord and is handed to every CreateutField.
    ''' </summary>
    Private c_nDB As Short
    ''' <summary>
    ''' Built in the constructor; the access and open-record checks take numbered message texts from
    ''' it for their message boxes.
    ''' </summary>
    Private c_Mess As calsaVel.Messages = Nothing
    ''' <summary>
    ''' All queries, inserts, updates, deletes and stored-procedure calls go through this object,
    ''' apart from the connection test in CheckWindowsLogin, so it must be set by the constructor
    ''' before any other member is used.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private DAD As New fennoNex.DatabaseFunctionDA

    Private F As New fenmeTia.Formats
    ''' <summary>
    ''' Points at the file chosen in the constructor; CheckWindowsLogin reads it and
    ''' DeleteTempTables both reads and clears entries in it.
    ''' </summary>
    Private c_INI As New fenmeTia.INIManager
    ''' <summary>
    ''' Supplies the decimal character, thousands character, decimal digits and date format used as
    ''' fallbacks when no Currency Formats row is found, and as the characters the formatters look
    ''' for when swapping separators.
    ''' </summary>
    Private c_iniVars As New fenmeTia.InitVars

    ''' <summary>
    ''' Caption for the message boxes raised by IsItOkayToEnter, AccessRight and AccessRight1; it
    ''' stays empty until SetAppTitle is called.
    ''' </summary>
    Private g_sApptitle As String

    ''' <summary>
    ''' Scratch field list shared by the insert and update methods; each method resizes it and
    ''' overwrites every element it passes on, so no values carry over between calls.
    ''' </summary>
    Private arrField() As utField
    Private arrWhere() As utField
    Private arrOrder() As utField
    Private arrGrdCol() As GridColumns

    Private Const nBase As Integer = 1000
    Private Const nBase2 As Integer = 2000
    Private Const nBase3 As Integer = 3000
    Private Const nBase4 As Integer = 4000

    Public WriteOnly Property SetAppTitle() As String
        Set(ByVal Value As String)
            g_sApptitle = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the business-layer object and the database type, points c_INI at the file named by
    ''' GetWindowsMivelorIni, and builds c_Mess from bLangFileOK and sMessLngFile.
    ''' </summary>
    Public Sub New(ByVal bLangFileOK As Boolean, ByVal sMessLngFile As String, ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        MyBase.New()

        BLLDF = blldf1
        c_INI.INIFilename = c_INI.GetWindowsMivelorIni
        c_nDB = nDatabaseType

        c_Mess = New calsaVel.Messages(bLangFileOK, sMessLngFile)
    End Sub

    ''' <summary>
    ''' True when MLB001 in the main database holds a row whose Cpynum equals lTemp; the number is
    ''' appended unquoted, and an exception leaves the function at its default False.
    ''' </summary>
    Public Function DefaultCompanyExist(ByVal lTemp As Long) As Boolean
        Dim sSQL As String = String.Empty
        Dim dDataView As DataView
        Try
            sSQL = "SELECT [MLB001].[Cpynum],[MLB001].[Cpymdb],[MLB001].[Cpyname],[MLB001].[Cpycurr] "
            sSQL = sSQL & "FROM [MLB001] "
            sSQL = sSQL & "WHERE (([MLB001].[Cpynum]=" & lTemp & ")) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            DefaultCompanyExist = dDataView.Count > 0
        Catch ex As Exception
            'doNothing
        End Try
    End Function

    ''' <summary>
    ''' Stores a code/text pair in MLCTF of the company database by deleting the rows with that code
    ''' and inserting a fresh one. Because only Code and Text are inserted, a Text1 value written by
    ''' SaveCTFText1 under the same code is not carried over. There is no Try, so a failing delete
    ''' or insert reaches the caller; True comes back whenever both calls complete.
    ''' </summary>
    Public Function SaveCTF(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean
        Dim sSQL As String
        Dim sTable As String = ""
        Dim nCount As Integer

        'delete any old record
        arrWhere = Nothing
        nCount = 0
        ReDim arrWhere(nCount)
        arrWhere(nCount).Name = "Code"
        ' The value text carries its own operator: = followed by the code passed through
        ' F.CheckForQuote and wrapped in single quotes.
        arrWhere(nCount).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"
        BLLDF.DeleteData(DatabaseFunctionBL.DB_COMPANY, "MLCTF", arrWhere)

        arrField = Nothing
        nCount = 0
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Code"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatCode) & "'"
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Text"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatValue) & "'"
        BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "MLCTF")

        Return True
    End Function

    ''' <summary>
    ''' Returns Text of the first MLCTF row for the code, or sWhatDefault when no row exists or the
    ''' stored text is empty, so a stored empty string and a missing row both yield the default.
    ''' Exceptions from the query are not caught here.
    ''' </summary>
    Public Function GetCTF(ByVal sWhatCode As String, ByVal sWhatDefault As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim sReturn As String = ""

        sSQL = "SELECT [MLCTF].* FROM [MLCTF] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "
        dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
        If dDataView.Count > 0 Then
            sReturn = dDataView(0)("Text").ToString
        End If

        If sReturn = "" Then sReturn = sWhatDefault

        GetCTF = sReturn
    End Function

    ''' <summary>
    ''' Tests whether a connection can be opened with Windows integrated security. The catalog name
    ''' comes from the sMainMDB3 entry of c_INI and the server from its Server entry, so the
    ''' g_sServer argument is overwritten before use. Returns True once Open succeeds and False when
    ''' any step throws; the Finally block disposes the connection in both cases.
    ''' </summary>
    Public Function CheckWindowsLogin(ByVal g_sServer As String) As Boolean
        Dim g_sSQLstring As String = String.Empty
        Dim bReturn As Boolean = False
        Dim sConnectionString As String = String.Empty
        Dim sMdbName As String = String.Empty
        Dim gMdbname As String = String.Empty
        Dim g_lUserZNr As Long
        ' Fixed at 2, which selects the SQLOLEDB.1 connection string and the System.Data.OleDb
        ' factory below.
        Dim g_nDBMS As Short = 2


        Dim g_sProvName As String = String.Empty

        Dim objConnection As System.Data.Common.DbConnection
        Dim objCommand As System.Data.Common.DbCommand
        Dim objProviderFactory As System.Data.Common.DbProviderFactory

        Try
            gMdbname = c_INI.ReadProfileString("General", "sMainMDB3", "")
            sMdbName = F.GetFilename(gMdbname)
            ' Drops the last four characters of the name returned by F.GetFilename; a value of
            ' Main.mdb becomes Main, which is then used as Initial Catalog.
            gMdbname = F.Left(sMdbName, Len(sMdbName) - 4)

            g_sServer = c_INI.ReadProfileString("mivelor Database Settings", "Server", "")

            If g_nDBMS = 2 Then
                sConnectionString = "Provider=SQLOLEDB.1;"
                sConnectionString = sConnectionString & "Integrated Security=SSPI;"
                sConnectionString = sConnectionString & "Persist Security Info=False;"
                sConnectionString = sConnectionString & "Initial Catalog=" & gMdbname & ";"
                sConnectionString = sConnectionString & "Data Source=" & g_sServer & ";"
            Else
                sConnectionString = "Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=" & gMdbname & ";Data Source=" & g_sServer & ";Connect Timeout=30"
            End If

            Select Case g_nDBMS
                Case 1
                    g_sProvName = "System.Data.Odbc"
                Case 2
                    g_sProvName = "System.Data.OleDb"
                Case 3
                    g_sProvName = "System.Data.SqlClient"
                Case 4
                    g_sProvName = "System.Data.OracleClient"
                Case 5
                    g_sProvName = "CorLab.MySql.MySqlClient"
            End Select

            ' GetFactory looks the invariant name up among the registered providers and throws
            ' when it is not registered, which the Catch turns into False.
            objProviderFactory = System.Data.Common.DbProviderFactories.GetFactory(g_sProvName)
            objConnection = objProviderFactory.CreateConnection()

            If objConnection.State <> ConnectionState.Open Then objConnection.ConnectionString = sConnectionString

            objCommand = objConnection.CreateCommand()

            objCommand.Connection = objConnection

            objCommand.Parameters.Clear()
            ' Opening is the actual login test; a refused login or unreachable server throws here
            ' and ends in False.
            If objConnection.State <> ConnectionState.Open Then objConnection.Open()
        Catch ex As Exception
            CheckWindowsLogin = False
            Exit Function
        Finally
            objCommand = Nothing
            If objConnection IsNot Nothing Then objConnection.Dispose()
            objConnection = Nothing
            objProviderFactory = Nothing
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Maps a currency code to the Format column of its Currencies row in the main database; an
    ''' empty code, an unknown code or an exception returns 0. Val reads leading digits only, so a
    ''' stored 3 returns 3 and non-numeric text returns 0.
    ''' </summary>
    Public Function ReturnFormat(ByVal sWhatCode As String) As Long
        Dim dDataView As DataView
        Dim sSQL As String
        Dim lFormat As Long

        Try
            If sWhatCode <> "" Then

                sSQL = "SELECT [Currencies].[Format] FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then lFormat = Val(dDataView(0)("Format").ToString)
            End If

        Catch ex As Exception
            'doNothing
        End Try

        Return lFormat
    End Function

    ''' <summary>
    ''' Rounds by currency: the code leads to a Format number in Currencies, that number to a
    ''' Currency Formats row, and its Rounding column becomes the option for ReturnRoundVal. When
    ''' either lookup finds nothing, option 1 (two decimals) is used, so 12.347 gives 12.35. If a
    ''' query throws, Num is never set and 0 is returned.
    ''' </summary>
    Public Function ReturnRoundedNum(ByVal dWhatNum As Double, ByVal sWhatCode As String) As Double
        Dim dDataView As DataView
        Dim sSQL As String
        Dim bFormatOK As Boolean
        Dim lFormat As Long
        Dim nRounding As Integer
        Dim nDecimalDigits As Integer
        Dim Num As Double

        Try

            If Len(sWhatCode) > 0 Then

                sSQL = "SELECT [Currencies].* FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    lFormat = F.GVal(dDataView(0)("Format").ToString)
                    sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lFormat & ")) "
                    dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                    If dDataView.Count > 0 Then
                        bFormatOK = True
                        nRounding = F.GVal(dDataView(0)("Rounding").ToString)
                        nDecimalDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                    End If
                End If
            End If

            If bFormatOK = True Then
                Num = ReturnRoundVal(dWhatNum, nRounding, 2)
            Else
                Num = ReturnRoundVal(dWhatNum, 1, 2)
            End If
        Catch ex As Exception
            'donothing
        End Try

        ReturnRoundedNum = Num
    End Function
    ''' <summary>
    ''' Rounds with a known format number instead of a currency code. A found row supplies the
    ''' Rounding option unless bFormat is True, which forces option 1 (two decimals); no row means
    ''' option 1 as well. With Rounding 0 the value 3.37 becomes 3.35, the nearest 0.05, while
    ''' bFormat True keeps 3.37. An exception leaves 0 as the result.
    ''' </summary>
    Public Function ReturnRoundedNum1(ByVal dWhatNum As Double, ByVal lWhatformat As Long, ByVal g_nDecimalDigits As Integer, Optional ByVal bFormat As Boolean = False) As Double
        Dim dDataView As DataView
        Dim sSQL As String
        Dim bFormatOK As Boolean
        Dim nDecimalDigits As Integer
        Dim nRounding As Integer
        Dim Num As Double

        Try

            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                If bFormat = True Then
                    bFormatOK = True
                    nDecimalDigits = Val(dDataView(0)("Decimal Digits").ToString)
                    nRounding = 1
                Else
                    bFormatOK = True
                    nDecimalDigits = Val(dDataView(0)("Decimal Digits").ToString)
                    nRounding = Val(dDataView(0)("Rounding").ToString)
                End If
            Else
                bFormatOK = True
                nDecimalDigits = g_nDecimalDigits
                nRounding = 1
            End If

            If bFormatOK = True Then
                Num = ReturnRoundVal(dWhatNum, nRounding, nDecimalDigits)
            Else
                Num = ReturnRoundVal(dWhatNum, nRounding, g_nDecimalDigits)
            End If
        Catch ex As Exception
            'doNothing
        End Try
        ReturnRoundedNum1 = Num
    End Function

    ''' <summary>
    ''' Rounds only the fractional part and keeps the whole part: the sign is set aside, Int of the
    ''' absolute value gives the whole part, and the digits after the decimal character are read
    ''' back as 0.xxx. Option 0 rounds that fraction to 0.05, 2 to 0.1, 3 to a whole number, and
    ''' every other option to 0.01. CLng rounds halves to even and sees only the fraction, so option
    ''' 3 turns 2.5 into 2 and 3.5 into 3.
    ''' </summary>
    Public Function ReturnRoundVal(ByVal dWhatNum As Double, ByVal nWhatOption As Integer, ByVal nPlaces As Integer) As Double
        Dim sTemp As String()
        Dim Num As Double
        Dim RoundNum As Double
        Dim nSign As Integer
        Dim sEntry As String

        Try
            nSign = Math.Sign(dWhatNum)
            If nSign = 0 Then nSign = 1
            Num = Int(Math.Abs(dWhatNum))
            ' The decimal character is appended so Split always yields an element 1: for 12 the
            ' parts are 12 and empty, read as 0; for 12.347 with a dot they are 12, 347 and empty,
            ' so the fraction is 0.347, option 1 makes it CLng(34.7)/100 = 0.35, and the result is
            ' 12.35. This relies on ToString("R") writing the same decimal character that
            ' GetDecimalChar returns.
            sEntry = dWhatNum.ToString("R") & c_iniVars.GetDecimalChar
            sTemp = Split(sEntry, c_iniVars.GetDecimalChar)
            RoundNum = Val("0." & sTemp(1))
            Select Case nWhatOption
                Case 0
                    RoundNum = CLng(RoundNum * 20) / 20
                Case 2
                    RoundNum = CLng(RoundNum * 10) / 10
                Case 3
                    RoundNum = CLng(RoundNum)
                Case Else
                    RoundNum = CLng(RoundNum * 100) / 100
            End Select
        Catch ex As Exception
            'doNothing
        End Try

        ' Adding the rounded fraction back can carry into the whole part: 4.996 with option 1
        ' gives CLng(99.6) = 100, so 1.0 is added and 5 is returned. The sign is restored last, so
        ' -12.347 returns -12.35.
        ReturnRoundVal = (Num + RoundNum) * nSign
    End Function

    ''' <summary>
    ''' Same fractional rounding as ReturnRoundVal, except that nPlaces first adjusts the option and
    ''' option 4 rounds to nPlaces decimals. Options outside 0 to 4 leave the fraction as it was
    ''' read.
    ''' </summary>
    Public Function ReturnRoundVal1(ByVal dWhatNum As Double, ByVal nWhatOption As Integer, ByVal nPlaces As Integer) As Double
        Dim sTemp As String()
        Dim Num As Double
        Dim RoundNum As Double
        Dim nSign As Integer
        Dim sEntry As String
        Dim nWhatOpt1 As Integer

        Try

            ' Caps nPlaces at 6, then remaps: 0 places forces whole-number rounding, 1 place lifts
            ' options below 2 to 0.1 steps, and more than 2 places turns option 1 into option 4.
            ' For example 2.34567 with option 1 and 3 places becomes option 4: CLng(345.67) = 346,
            ' giving 2.346.
            If nPlaces > 6 Then nPlaces = 6
            nWhatOpt1 = nWhatOption

            If nPlaces = 0 Then
                nWhatOpt1 = 3
            ElseIf nPlaces = 1 Then
                If nWhatOpt1 < 2 Then nWhatOpt1 = 2
            ElseIf nPlaces > 2 Then
                If nWhatOpt1 = 1 Then
                    nWhatOpt1 = 4
                End If
            End If

            nSign = Math.Sign(dWhatNum)
            If nSign = 0 Then nSign = 1
            Num = Int(Math.Abs(dWhatNum))
            sEntry = dWhatNum.ToString("R") & c_iniVars.GetDecimalChar
            sTemp = Split(sEntry, c_iniVars.GetDecimalChar)
            RoundNum = Val("0." & sTemp(1))
            ' When the text split yields no fraction, for instance because the text used another
            ' separator, the fraction is recomputed arithmetically from the absolute value.
            If RoundNum = 0 Then RoundNum = Math.Abs(dWhatNum) - Num
            Select Case nWhatOpt1
                Case 0
                    RoundNum = CLng(RoundNum * 20) / 20
                Case 1
                    RoundNum = CLng(RoundNum * 100) / 100
                Case 2
                    RoundNum = CLng(RoundNum * 10) / 10
                Case 3
                    RoundNum = CLng(RoundNum)
                Case 4
                    ' With nPlaces 4, a fraction of 0.123456 becomes CLng(1234.56) = 1235 and then
                    ' 0.1235.
                    RoundNum = CLng(RoundNum * Math.Pow(10, nPlaces)) / Math.Pow(10, nPlaces)
            End Select
        Catch ex As Exception
            'doNothing
        End Try


        ReturnRoundVal1 = (Num + RoundNum) * nSign
    End Function

    ''' <summary>
    ''' Returns one attribute of a Currency Formats row: option 0 Rounding, 1 Decimal Separator, 2
    ''' Thousands Separator, 3 Decimal Digits; other options give an empty string. The c_iniVars
    ''' values (or 1 for rounding) are set first, so an unknown format number or a failed query
    ''' still returns a value.
    ''' </summary>
    Public Function ReturnFormatInfo(ByVal lWhatformat As Long, ByVal nOption As Integer) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim sReturn As String
        Dim sWhatval As String = String.Empty

        sReturn = String.Empty
        Try
            Select Case nOption
                Case 0
                    sReturn = "1"
                Case 1
                    sReturn = CStr(c_iniVars.GetDecimalChar)
                Case 2
                    sReturn = CStr(c_iniVars.GetThousandChar)
                Case 3
                    sReturn = CStr(c_iniVars.GetDecimalDigits)
                Case Else
                    sReturn = ""
            End Select

            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                Select Case nOption
                    Case 0
                        sReturn = dDataView(0)("Rounding").ToString
                    Case 1
                        sReturn = dDataView(0)("Decimal Separator").ToString
                    Case 2
                        sReturn = dDataView(0)("Thousands Separator").ToString
                    Case 3
                        sReturn = dDataView(0)("Decimal Digits").ToString
                    Case Else
                        'donothing
                End Select
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnFormatInfo = sReturn
    End Function

    ''' <summary>
    ''' Resolves a currency code to its format number and passes options 0 to 3 on to
    ''' ReturnFormatInfo; option 4 returns the format number itself as text. An unknown code leaves
    ''' the number at 0, so option 4 yields 0 and the other options look up format 0, falling back
    ''' to its defaults when no such row exists. On Error Resume Next carries on past any failing
    ''' statement.
    ''' </summary>
    Public Function ReturnCurrencyInfo(ByVal sWhatCurr As String, ByVal nOption As Integer) As String
        On Error Resume Next
        Dim sSQL As String
        Dim dDataView As DataView
        Dim lWhatFormat As Long = 0
        Dim sReturn As String

        sSQL = "SELECT [Currencies].* FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCurr) & "')) "

        dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
        If dDataView.Count > 0 Then lWhatFormat = F.GVal(dDataView(0)("Format").ToString)

        Select Case nOption
            Case 0
                sReturn = ReturnFormatInfo(lWhatFormat, 0)
            Case 1
                sReturn = ReturnFormatInfo(lWhatFormat, 1)
            Case 2
                sReturn = ReturnFormatInfo(lWhatFormat, 2)
            Case 3
                sReturn = ReturnFormatInfo(lWhatFormat, 3)
            Case 4
                sReturn = Format(lWhatFormat)
            Case Else
                sReturn = ""
        End Select

        ReturnCurrencyInfo = sReturn
    End Function

    ''' <summary>
    ''' Returns the label GetLabel5 finds for the company, section and trimmed code, or sOrg when
    ''' none is stored.
    ''' </summary>
    Public Function GetLabel(ByVal sWhatSection As String, ByVal X As Integer, _
                             ByVal sWhat As String, ByVal sOrg As String, ByVal g_lCompanyNr As Integer) As String
        On Error Resume Next
        Dim sReturn As String
        Dim lCoNr As String
        Dim sType As String
        Dim sCode As String

        sType = sWhatSection
        lCoNr = g_lCompanyNr
        sCode = Trim(sWhat)

        'new labels part
        sReturn = GetLabel5(g_lCompanyNr, sType, sCode)

        ' Trim makes a label made only of spaces count as missing, so sOrg is used for it as well.
        If Trim(sReturn) = "" Then
            If Trim(sReturn) = "" Then sReturn = sOrg
        End If
        GetLabel = sReturn

    End Function
    ''' <summary>
    ''' Reads Text from the first Labels row of the main database matching company number, type and
    ''' code; a miss or an exception gives an empty string. The long company number is assigned to
    ''' an Integer, which throws above the Integer range and also ends in the empty string.
    ''' </summary>
    Public Function GetLabel5(ByVal lCoNr As Long, ByVal sType As String, ByVal sCode As String) As String
        Dim dDataView As DataView
        Dim sSQL As String
        Dim sReturn As String = ""
        Dim nCoNr As Integer

        Try
            nCoNr = Int(lCoNr)
            sSQL = "SELECT [Labels].* FROM [Labels] "
            sSQL = sSQL & "WHERE (([CompanyNr]=" & nCoNr & ")) "
            sSQL = sSQL & "AND (([Type]='" & F.CheckForQuote(sType) & "')) "
            sSQL = sSQL & "AND (([Code]='" & F.CheckForQuote(sCode) & "')) "
            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                sReturn = dDataView(0)("Text").ToString
            End If
        Catch ex As Exception
            'doNothing
        End Try
        GetLabel5 = sReturn
    End Function

    ''' <summary>
    ''' Deletes rows of m_sTable where sField equals sCode. With nNr 0 the code must be numeric and
    ''' goes in unquoted, so sCode 15 gives the condition = 15; any other nNr wraps the
    ''' F.CheckForQuote result in quotes. An empty sCode deletes nothing yet still returns True, so
    ''' True means no exception occurred rather than that a row was removed.
    ''' </summary>
    Public Function DeleteData(ByVal nDB As Short, ByVal m_sTable As String, ByVal sField As String, _
                               ByVal sCode As String, Optional ByVal nNr As Short = 0) As Boolean
        Dim nCount As Integer
        Dim sSQL As String = String.Empty
        Try

            If sCode.Length <> 0 Then
                arrWhere = Nothing
                nCount = 0
                ReDim arrWhere(nCount)
                arrWhere(nCount).Name = sField
                If nNr = 0 Then
                    ' IsNumeric accepts text such as 12, -3 or 1.5 and rejects 12a, which throws
                    ' here and is returned as False before any delete.
                    If Not IsNumeric(sCode) Then Throw New ArgumentException("Value is not numeric.", "sCode")
                    arrWhere(nCount).Value = " = " & sCode
                Else
                    arrWhere(nCount).Value = " = '" & F.CheckForQuote(sCode) & "'"
                End If
                BLLDF.DeleteData(nDB, m_sTable, arrWhere)
            End If

            DeleteData = True
        Catch ex As Exception
            DeleteData = False
        End Try
    End Function

    ''' <summary>
    ''' Sets one field in the rows whose sValidateField equals the numeric sValidateValue. When
    ''' either value is empty nothing happens and True is returned; a non-numeric validate value
    ''' returns False. The result reflects only whether an exception occurred, not what
    ''' UpdateDataWithValidation reports.
    ''' </summary>
    Public Function UpdateData(ByVal nDB As Short, ByVal m_sTable As String, ByVal sValidateField As String, _
                               ByVal sValidateValue As String, ByVal sUpdateField As String, ByVal sUpdateValue As String, _
                               Optional ByVal nNr As Short = 0) As Boolean
        Dim df As CreateutField
        Dim sSQL As String
        Try
            ' And evaluates both sides, so a Nothing in either argument throws on Length and ends
            ' in False.
            If sValidateValue.Length <> 0 And sUpdateValue.Length <> 0 Then
                If Not IsNumeric(sValidateValue) Then Throw New ArgumentException("Value is not numeric.", "sValidateValue")
                ' CreateutField receives the database type and the date format so SetSQLFields can
                ' render the update value; nNr is passed through unchanged.
                df = New CreateutField(c_nDB, c_iniVars.GetDateFormat)
                df.SetSQLFields(sUpdateField, sUpdateValue, nNr)
                arrField = Nothing
                arrField = df.GetSQLFields
                ' Resizes the shared arrWhere to one element; only index 0 is used, and both of
                ' its members are overwritten below.
                ReDim Preserve arrWhere(0)

                arrWhere(0).Name = sValidateField
                arrWhere(0).Value = " = " & sValidateValue

                ' The check query selects the validate column under the same condition with
                ' bracketed names; table Items, column Nr and value 7 give SELECT [Items].[Nr]
                ' FROM [Items] WHERE (([Items].[Nr])=7), which UpdateDataWithValidation receives
                ' with the field and condition arrays.
                sSQL = "SELECT " & BracketName(m_sTable) & "." & BracketName(sValidateField) _
                & " FROM " & BracketName(m_sTable) & " "
                sSQL = sSQL & "WHERE ((" & BracketName(m_sTable) & "." & BracketName(sValidateField) & ")" _
                & "=" & sValidateValue & ")"
                BLLDF.UpdateDataWithValidation(nDB, arrField, m_sTable, arrWhere, sSQL)
            End If
            UpdateData = True
        Catch ex As Exception
            UpdateData = False
        End Try
    End Function
    ''' <summary>
    ''' Same as UpdateData, but the validate value is compared as text: it is quoted in both the
    ''' condition array and the check query, and no numeric test is made.
    ''' </summary>
    Public Function UpdateDataString(ByVal nDB As Short, ByVal m_sTable As String, ByVal sValidateField As String, _
                                     ByVal sValidateValue As String, ByVal sUpdateField As String, ByVal sUpdateValue As String, _
                                     Optional ByVal nNr As Short = 0) As Boolean
        Dim df As CreateutField
        Dim sSQL As String
        Try
            If sValidateValue.Length <> 0 And sUpdateValue.Length <> 0 Then
                df = New CreateutField(c_nDB, c_iniVars.GetDateFormat)
                df.SetSQLFields(sUpdateField, sUpdateValue, nNr)
                arrField = Nothing
                arrField = df.GetSQLFields
                ReDim Preserve arrWhere(0)

                arrWhere(0).Name = sValidateField
                arrWhere(0).Value = " = '" & F.CheckForQuote(sValidateValue) & "'"

                sSQL = "SELECT " & BracketName(m_sTable) & "." & BracketName(sValidateField) _
                & " FROM " & BracketName(m_sTable) & " "
                sSQL = sSQL & "WHERE ((" & BracketName(m_sTable) & "." & BracketName(sValidateField) & ")" _
                & "='" & F.CheckForQuote(sValidateValue) & "')"
                BLLDF.UpdateDataWithValidation(nDB, arrField, m_sTable, arrWhere, sSQL)
            End If
            UpdateDataString = True
        Catch ex As Exception
            UpdateDataString = False
        End Try
    End Function

    ''' <summary>
    ''' Wraps a name in square brackets and doubles any closing bracket inside it, so Net]Value
    ''' becomes [Net]]Value] and a name with spaces such as Currency Formats stays one identifier.
    ''' </summary>
    Private Function BracketName(ByVal sName As String) As String
        Return "[" & Replace(sName, "]", "]]") & "]"
    End Function

    ''' <summary>
    ''' Inserts or updates the Labels row for company, type and code in the main database: when a
    ''' row exists only its Text is updated, otherwise all four columns are inserted. Exceptions are
    ''' caught and end the call without a result.
    ''' </summary>
    Public Sub SaveLabel5(ByVal lCoNr As Integer, ByVal sType As String, ByVal sCode As String, ByVal sLabel As String)
        Dim sSQL As String
        Dim dDataView As DataView

        Try
            sSQL = "SELECT [Labels].* FROM [Labels] "
            sSQL = sSQL & "WHERE (([CompanyNr]=" & lCoNr & ")) "
            sSQL = sSQL & "AND (([Type]='" & F.CheckForQuote(sType) & "')) "
            sSQL = sSQL & "AND (([Code]='" & F.CheckForQuote(sCode) & "')) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                Dim df As CreateutField
                df = New CreateutField(c_nDB, c_iniVars.GetDateFormat)
                Const nNr As Integer = 1
                df.SetSQLFields("Text", sLabel, nNr)
                arrField = Nothing
                arrField = df.GetSQLFields
                ' The three ReDim Preserve steps grow arrWhere to exactly three conditions,
                ' matching the WHERE clause of the check query built below.
                ReDim Preserve arrWhere(0)

                arrWhere(0).Name = "CompanyNr"
                arrWhere(0).Value = " = " & lCoNr

                ReDim Preserve arrWhere(1)
                arrWhere(1).Name = "Type"
                arrWhere(1).Value = " = '" & F.CheckForQuote(sType) & "'"

                ReDim Preserve arrWhere(2)
                arrWhere(2).Name = "Code"
                arrWhere(2).Value = " = '" & F.CheckForQuote(sCode) & "'"


                sSQL = "SELECT [Labels].[CompanyNr] FROM [Labels] "
                sSQL = sSQL & "WHERE (([Labels].[CompanyNr]=" & lCoNr & ") " _
                & "AND ([Labels].[Type]='" & F.CheckForQuote(sType) & "') " _
                & "AND ([Labels].[Code]='" & F.CheckForQuote(sCode) & "')) "

                If BLLDF.UpdateDataWithValidation(DatabaseFunctionBL.DB_MAIN, arrField, "Labels", arrWhere, sSQL) Then
                    Exit Sub
                Else
                    Exit Sub
                End If
            Else
                Dim df As CreateutField
                df = New CreateutField(c_nDB, c_iniVars.GetDateFormat)
                df.SetSQLFields("CompanyNr", CStr(lCoNr), 0)
                df.SetSQLFields("Type", sType, 1)
                df.SetSQLFields("Code", sCode, 1)
                df.SetSQLFields("Text", sLabel, 1)
                arrField = Nothing
                arrField = df.GetSQLFields
                BLLDF.AddData(DatabaseFunctionBL.DB_MAIN, arrField, "Labels")
            End If
        Catch ex As Exception
            'doNothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 when sCode is the company currency; otherwise the group rate from MLF010 when that
    ''' table exists and yields a positive value, else the ratio of the two per-unit base rates from
    ''' MLB010. A result at or below 0 becomes 1, and an exception leaves the default 0.
    ''' </summary>
    Public Function ReturnExchRate(ByVal sGroup As String, ByVal sCode As String, ByVal dWhatDate As Date, _
                                   ByVal g_sCompanyCurrency As String) As Double
        Dim dBAC As Double
        Dim dCOC As Double
        Dim dCur As Double
        Dim dBase As Double
        Dim dRate As Double

        Try
            dRate = 0
            If sCode = g_sCompanyCurrency Then
                dRate = 1
            Else
                'first, check if the exchange rates have been imported in
                'the file rtables.mdb

                If BLLDF.TableExists(1, "MLF010") Then
                    dRate = ReturnrCOC(sGroup, sCode, dWhatDate)
                End If

                ' ReturnrCOC returns -1 when it finds no rate and 0 after an exception, so both
                ' fall through to the base-rate ratio; per-unit rates 0.5 for the code and 0.25
                ' for the company currency give 2.
                If dRate <= 0 Then
                    dBase = ReturnrBAC(sCode, dWhatDate)
                    dCur = ReturnrBAC(g_sCompanyCurrency, dWhatDate)
                    ' Format with ##0.###0 always writes four decimals, and the text is converted
                    ' back to Double, which rounds the ratio to 4 places: 1.2345678 becomes
                    ' 1.2346. The conversion back uses the current culture, as Format did when
                    ' writing.
                    dRate = Format(dBase / dCur, "##0.###0")
                End If
            End If

            If dRate <= 0 Then dRate = 1

            ReturnExchRate = dRate
        Catch ex As Exception
            'doNothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up a rate in MLF010 of the company database and divides it by the currency unit,
    ''' returning -1 when no positive rate is found. With c_nDB 1 it takes the newest active row of
    ''' the group dated on or before the date; otherwise, with a group, rows of exactly that date
    ''' scanned for the first active one; otherwise the newest active row of any group on or before
    ''' the date. A stored 750 with unit 100 returns 7.5.
    ''' </summary>
    Private Function ReturnrCOC(ByVal sWhatGroup As String, ByVal sWhatCode As String, _
                                ByVal dWhatDate As Date) As Double
        Dim sSQL As String
        Dim dDataView As DataView
        Dim lUnit As Double
        Dim dRate As Double
        Dim nCounter As Short
        Dim sTempGroup As String
        Dim sTempCode As String

        Try
            lUnit = ReturnCurrencyUnit(sWhatCode)
            dRate = -1

            If c_nDB = 1 Then
                sSQL = "SELECT CurExchRate From dbo.MLF010 WHERE (CurExchCode = N'" & F.CheckForQuote(sWhatCode) _
                & "') AND (CurExchGrp = N'" & F.CheckForQuote(sWhatGroup) & "') AND " _
                & "(CurExchDate <= CONVERT(DATETIME,'" _
                & Format(dWhatDate, "MM\/dd\/yyyy") & "',101)) AND " & "(CurExchActive = 1) " _
                & "ORDER BY CurExchDate DESC"

                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If dDataView.Count > 0 Then dRate = F.GVal(dDataView(0)("CurExchRate").ToString)
            ElseIf Len(sWhatGroup) > 0 Then
                nCounter = 0
                sSQL = "SELECT [MLF010].* FROM [MLF010] "
                sSQL = sSQL & "WHERE (([CurExchGrp]='" & F.CheckForQuote(sWhatGroup) & "')) "
                sSQL = sSQL & "AND (([CurExchCode]='" & F.CheckForQuote(sWhatCode) & "')) "
                ' Here the date must match exactly, unlike the <= comparison in the other two
                ' branches, so a day without an entry yields -1.
                sSQL = sSQL & "AND (([CurExchDate]=#" & Format(dWhatDate, "MM\/dd\/yyyy") & "#)) "

                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    sTempGroup = dDataView(0)("CurExchGrp").ToString
                    sTempCode = dDataView(0)("CurExchCode").ToString
                    ' The condition compares the first row's group and code, which the query
                    ' already fixed, so the loop runs until an active row is found or the rows run
                    ' out; the first active row wins.
                    Do While sTempGroup = sWhatGroup And sTempCode = sWhatCode
                        If dDataView(nCounter)("CurExchActive") Then
                            dRate = F.GVal(dDataView(nCounter)("CurExchRate"))
                            Exit Do
                        End If
                        nCounter += 1
                        If nCounter >= dDataView.Count Then Exit Do
                    Loop
                End If
            Else    'all group
                sSQL = "SELECT CurExchRate From MLF010 WHERE (CurExchCode = '" & F.CheckForQuote(sWhatCode) _
                & "') AND (CurExchDate <= #" _
                & Format(dWhatDate, "MM\/dd\/yyyy") & "#) AND (CurExchActive = True) " _
                & "ORDER BY CurExchDate DESC"

                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If dDataView.Count > 0 Then dRate = F.GVal(dDataView(0)("CurExchRate").ToString)
            End If

            ' A zero or negative stored rate counts as missing, the same as no row.
            If dRate > 0 Then
                ReturnrCOC = dRate / lUnit
            Else
                ReturnrCOC = -1
            End If

        Catch ex As Exception
            'doNothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the Unit column of the currency's row, raised to at least 1, so an empty code, a
    ''' missing row or a stored 0 gives 1 and rates can always be divided by it. The Double is
    ''' converted to Integer on return with round-half-to-even, so a unit of 2.5 comes back as 2.
    ''' </summary>
    Public Function ReturnCurrencyUnit(ByVal sWhatCode As String) As Integer
        Dim dUnit As Double
        Dim dDataView As DataView
        Dim sSQL As String

        Try
            If Len(sWhatCode) > 0 Then
                sSQL = "SELECT [Currencies].* FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    dUnit = F.GVal(dDataView(0)("Unit").ToString)
                End If
            End If
            If dUnit < 1 Then dUnit = 1
        Catch ex As Exception
            'doNothing
        End Try

        ReturnCurrencyUnit = dUnit
    End Function

    ''' <summary>
    ''' Returns the base rate of a currency from MLB010 in the main database divided by its unit,
    ''' starting from 1 so a currency without an active rate counts as 1 per unit. With c_nDB 1 it
    ''' takes the newest active row dated on or before the date; otherwise it reads all rows on or
    ''' before the date, newest first, and takes the first active one. Rate 150 with unit 100
    ''' returns 1.5.
    ''' </summary>
    Private Function ReturnrBAC(ByVal sWhatCode As String, ByVal dWhatDate As Date) As Double
        Dim sSQL As String
        Dim dDataView As DataView
        Dim lUnit As Double
        Dim dRate As Double
        Dim nCounter As Short
        Dim sTempCode As String
        Dim sTemp As String
        Try
            lUnit = ReturnCurrencyUnit(sWhatCode)
            dRate = 1

            If c_nDB = 1 Then
                sTemp = Format(dWhatDate, "MM\/dd\/yyyy")
                sSQL = "SELECT TOP 1 CurExchRate From dbo.MLB010 WHERE (CurExchDate " _
                & "<=CONVERT(DATETIME,'" & sTemp & "',101)) AND " _
                & "(CurExchCode = N'" & F.CheckForQuote(sWhatCode) & "') AND " _
                & "(CurExchActive = 1) ORDER BY CurExchDate DESC"
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    dRate = F.GVal(dDataView(0)("CurExchRate").ToString)
                End If
            Else
                nCounter = 0
                sSQL = "SELECT [MLB010].* FROM [MLB010] "
                sSQL = sSQL & "WHERE (([CurExchCode]='" & F.CheckForQuote(sWhatCode) & "')) "
                sSQL = sSQL & "AND (([CurExchDate]<=#" & Format(dWhatDate, "MM\/dd\/yyyy") _
                & "#)) ORDER BY CurExchDate DESC"

                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    sTempCode = dDataView(0)("CurExchCode").ToString
                    ' Same first-active scan as in ReturnrCOC; when every row is inactive, dRate
                    ' keeps its starting 1.
                    Do While sTempCode = sWhatCode
                        If dDataView(nCounter)("CurExchActive") Then
                            dRate = F.GVal(dDataView(nCounter)("CurExchRate"))
                            Exit Do
                        End If
                        nCounter = nCounter + 1
                        If nCounter >= dDataView.Count Then Exit Do
                    Loop
                End If
            End If

        Catch ex As Exception
            'do nothing
        End Try

        ReturnrBAC = dRate / lUnit
    End Function

    ''' <summary>
    ''' Turns formatted text back into a number using the decimal separator of format lWhatformat,
    ''' or c_iniVars when the format is unknown. Digits are kept, a sign only in first position, the
    ''' separator becomes a dot for Val, and everything else, thousands separators included, is
    ''' dropped. With separator comma, 1.234,56 becomes 1234.56 and -1.234,5 becomes -1234.5.
    ''' </summary>
    Public Function GetValue2(ByVal sWhatString As String, ByVal lWhatformat As Long) As Double
        Dim sSQL As String
        Dim dDataView As DataView
        Dim nCounter As Integer
        Dim sChar As String
        Dim sPrev As String
        Dim sCurChar As String
        Dim sValue As String
        Dim sDec As String = String.Empty

        sValue = String.Empty

        Try
            sPrev = sWhatString
            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "
            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView

            If dDataView.Count > 0 Then
                sDec = dDataView(0)("Decimal Separator").ToString
            Else
                sDec = CStr(c_iniVars.GetDecimalChar)
            End If

            For nCounter = 1 To Len(sPrev)
                sChar = Mid(sPrev, nCounter, 1)
                Select Case sChar
                    Case "0" To "9"
                        sCurChar = sChar
                    ' Only position 1 keeps a sign, so 12- gives 12, and a leading space before -5
                    ' drops the sign and gives 5.
                    Case "+", "-"
                        If nCounter = 1 Then
                            sCurChar = sChar
                        Else
                            sCurChar = ""
                        End If
                    ' The separator is tested after the digit and sign cases, and Val stops at a
                    ' second dot, so 1,2,3 with separator comma reads as 1.2.
                    Case sDec
                        sCurChar = "."
                    Case Else
                        sCurChar = ""
                End Select
                sValue = sValue & sCurChar
            Next
        Catch ex As Exception
            'doNothing
        End Try
        GetValue2 = Val(sValue)
    End Function

    ''' <summary>
    ''' Same parsing as GetValue2, with the format number taken from the currency code through
    ''' ReturnFormat; an unknown code gives format 0 and, when no such row exists, the c_iniVars
    ''' separator.
    ''' </summary>
    Public Function GetValue3(ByVal sWhatString As String, ByVal sCurrency As String) As Double
        Dim sSQL As String
        Dim dDataView As DataView
        Dim nCounter As Integer
        Dim sChar As String
        Dim sPrev As String
        Dim sCurChar As String
        Dim sValue As String
        Dim lFormat As Long
        Dim sDec As String

        sValue = String.Empty
        Try
            lFormat = ReturnFormat(sCurrency)
            sPrev = sWhatString

            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lFormat & ")) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                sDec = dDataView(0)("Decimal Separator").ToString
            Else
                sDec = CStr(c_iniVars.GetDecimalChar)
            End If

            For nCounter = 1 To Len(sPrev)
                sChar = Mid(sPrev, nCounter, 1)
                Select Case sChar
                    Case "0" To "9"
                        sCurChar = sChar
                    Case "+", "-"
                        If nCounter = 1 Then
                            sCurChar = sChar
                        Else
                            sCurChar = ""
                        End If
                    Case sDec
                        sCurChar = "."
                    Case Else
                        sCurChar = ""
                End Select
                sValue = sValue & sCurChar
            Next
        Catch ex As Exception
            'doNothing
        End Try
        GetValue3 = Val(sValue)
    End Function
    ''' <summary>
    ''' Formats an amount for a currency: the code leads to its format row, the amount is rounded by
    ''' ReturnRoundVal1 with the row's Rounding and Decimal Digits, written with the Standard named
    ''' format, and the culture separators are then swapped for the format's own. A currency without
    ''' a format row uses c_iniVars settings with rounding 1; an empty or unknown code rounds with
    ''' c_iniVars digits and keeps the Standard text unchanged.
    ''' </summary>
    Public Function ReturnFormattedNum(ByVal dWhatNum As Double, ByVal sWhatCode As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim bFormatOK As Boolean
        Dim bThousands As Boolean
        Dim bDecimals As Boolean
        Dim lFormat As Integer
        Dim sType As String = String.Empty
        Dim sThousands As String = String.Empty
        Dim sDecimals As String = String.Empty
        Dim nDigits As Integer
        Dim nRounding As Integer
        Dim nCount As Integer
        Dim RoundNum As Double
        Dim sResult As String

        sResult = String.Empty
        sDecimals = String.Empty
        Try

            If Len(sWhatCode) > 0 Then
                sSQL = "SELECT [Currencies].* FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    lFormat = F.GVal(dDataView(0)("Format").ToString)

                    sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lFormat & ")) "
                    dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                    If dDataView.Count > 0 Then
                        bFormatOK = True
                        ' Show Thousands and Show Decimals are converted to Boolean implicitly; a
                        ' DBNull in either throws, and the result stays an empty string.
                        bThousands = dDataView(0)("Show Thousands")
                        sThousands = dDataView(0)("Thousands Separator").ToString
                        bDecimals = dDataView(0)("Show Decimals")
                        sDecimals = dDataView(0)("Decimal Separator").ToString
                        nDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                        nRounding = F.GVal(dDataView(0)("Rounding").ToString)
                    Else
                        bThousands = True
                        sThousands = CStr(c_iniVars.GetThousandChar)
                        sDecimals = CStr(c_iniVars.GetDecimalChar)
                        bDecimals = True
                        nDigits = CInt(c_iniVars.GetDecimalDigits)
                        nRounding = 1
                        bFormatOK = True
                    End If
                End If
            End If

            sType = "Standard"

            If bFormatOK = True Then
                RoundNum = ReturnRoundVal1(dWhatNum, nRounding, nDigits)
            Else
                RoundNum = ReturnRoundVal1(dWhatNum, 1, CInt(c_iniVars.GetDecimalDigits))
            End If

            ' The Standard named format writes a thousands separator and exactly two decimals, so
            ' Decimal Digits above 2 affect only the rounding step: 2.346 is written as 2.35.
            sResult = Format(RoundNum, sType)

            If bFormatOK = True Then
                ' One left-to-right pass checks each character once against the c_iniVars
                ' characters. With dot and comma in c_iniVars and a format using dot for thousands
                ' and comma for decimals, 1,234.50 becomes 1.234,50; the dot written at position 2
                ' is not revisited, so nothing is swapped twice. Mid assignment overwrites in
                ' place without changing the length, so each separator fills one position.
                For nCount = 1 To Len(sResult)
                    sType = Mid(sResult, nCount, 1)
                    If sType = c_iniVars.GetDecimalChar And bDecimals = True Then
                        Mid(sResult, nCount) = sDecimals
                    ElseIf sType = c_iniVars.GetThousandChar And bThousands = True Then
                        Mid(sResult, nCount) = sThousands
                    End If
                Next
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnFormattedNum = sResult
    End Function

    ''' <summary>
    ''' Formats with a known format number; bFormat True keeps the row's separators and digits but
    ''' forces rounding option 1. A missing row falls back to c_iniVars separators and digits with
    ''' rounding 1.
    ''' </summary>
    Public Function ReturnFormattedNum1(ByVal dWhatNum As Double, ByVal lWhatformat As Long, Optional ByVal bFormat As Boolean = False) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim bFormatOK As Boolean
        Dim bThousands As Boolean
        Dim bDecimals As Boolean
        Dim nDigits As Integer
        Dim nRounding As Integer
        Dim nCount As Integer
        Dim RoundNum As Double
        Dim Num As Double
        Dim sType As String
        Dim sResult As String = String.Empty
        Dim sThousands As String
        Dim sDecimals As String

        Try
            ' Zero is formatted at once, and Exit Try skips the lookup and the separator swap, so
            ' 0 comes out as 0.00 with the culture's own decimal character even when the format
            ' uses another.
            If dWhatNum = 0 Then
                sResult = Format(dWhatNum, "standard")
                Exit Try

            End If

            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "

            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                If bFormat = True Then
                    bFormatOK = True
                    bThousands = dDataView(0)("Show Thousands")
                    sThousands = dDataView(0)("Thousands Separator").ToString
                    bDecimals = dDataView(0)("Show Decimals")
                    sDecimals = dDataView(0)("Decimal Separator").ToString
                    nDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                    nRounding = 1
                Else
                    bFormatOK = True
                    bThousands = dDataView(0)("Show Thousands")
                    sThousands = dDataView(0)("Thousands Separator").ToString
                    bDecimals = dDataView(0)("Show Decimals")
                    sDecimals = dDataView(0)("Decimal Separator").ToString
                    nDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                    nRounding = F.GVal(dDataView(0)("Rounding").ToString)
                End If
            Else
                bThousands = True
                sThousands = CStr(c_iniVars.GetThousandChar)
                sDecimals = CStr(c_iniVars.GetDecimalChar)
                bDecimals = True
                nDigits = CInt(c_iniVars.GetDecimalDigits)
                nRounding = 1
                bFormatOK = True
            End If

            sType = "standard"

            If bFormatOK = True Then
                RoundNum = ReturnRoundVal1(dWhatNum, nRounding, nDigits)
            Else
                RoundNum = ReturnRoundVal1(dWhatNum, nRounding, nDigits)
            End If

            sResult = Format(RoundNum, sType)

            If bFormatOK = True Then
                For nCount = 1 To Len(sResult)
                    sType = Mid(sResult, nCount, 1)
                    If sType = c_iniVars.GetDecimalChar And bDecimals = True Then
                        Mid(sResult, nCount) = sDecimals
                    ElseIf sType = c_iniVars.GetThousandChar And bThousands = True Then
                        Mid(sResult, nCount) = sThousands
                    End If
                Next
            End If
        Catch ex As Exception
            'doNothing
        End Try
        ReturnFormattedNum1 = sResult
    End Function

    ''' <summary>
    ''' Like ReturnFormattedNum1 without the zero shortcut, but rounding always uses option 4, so
    ''' the amount is rounded to the format's Decimal Digits (0 digits becomes whole-number rounding
    ''' in ReturnRoundVal1) before Standard writes two decimals. With 3 digits, 2.34567 rounds to
    ''' 2.346 and is written 2.35.
    ''' </summary>
    Public Function ReturnFormattedNum2(ByVal dWhatNum As Double, ByVal lWhatformat As Long) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim bFormatOK As Boolean
        Dim bThousands As Boolean
        Dim bDecimals As Boolean
        Dim nDigits As Integer
        Dim nRounding As Integer
        Dim nCount As Integer
        Dim RoundNum As Double
        Dim sType As String
        Dim sResult As String = String.Empty
        Dim sThousands As String
        Dim sDecimals As String

        Try

            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lWhatformat & ")) "
            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                bFormatOK = True
                bThousands = dDataView(0)("Show Thousands")
                sThousands = dDataView(0)("Thousands Separator").ToString
                bDecimals = dDataView(0)("Show Decimals")
                sDecimals = dDataView(0)("Decimal Separator").ToString
                nDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                nRounding = F.GVal(dDataView(0)("Rounding").ToString)
            Else
                bThousands = True
                sThousands = CStr(c_iniVars.GetThousandChar)
                sDecimals = CStr(c_iniVars.GetDecimalChar)
                bDecimals = True
                nDigits = CInt(c_iniVars.GetDecimalDigits)
                nRounding = 1
                bFormatOK = True
            End If

            sType = "Standard"

            If bFormatOK = True Then
                RoundNum = ReturnRoundVal1(dWhatNum, 4, nDigits)
            Else
                RoundNum = ReturnRoundVal1(dWhatNum, 4, CInt(c_iniVars.GetDecimalDigits))
            End If

            sResult = Format(RoundNum, sType)

            If bFormatOK = True Then
                For nCount = 1 To Len(sResult)
                    sType = Mid(sResult, nCount, 1)
                    If sType = c_iniVars.GetDecimalChar And bDecimals = True Then
                        Mid(sResult, nCount) = sDecimals
                    ElseIf sType = c_iniVars.GetThousandChar And bThousands = True Then
                        Mid(sResult, nCount) = sThousands
                    End If
                Next
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnFormattedNum2 = sResult
    End Function


    ''' <summary>
    ''' Formats without any rounding step: more than 2 requested digits use a custom pattern with no
    ''' thousands grouping, otherwise the Standard format. The format row or c_iniVars then supplies
    ''' the separators to swap in, and the swap runs in either case because both branches set them.
    ''' With 3 digits, 1234.5678 is written 1234.568 before the swap.
    ''' </summary>
    Public Function ReturnFormattedNum3(ByVal dWhatNum As Double, ByVal lFormat As Long, ByVal g_nDecDigits As Integer) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim bFormatOK As Boolean
        Dim bThousands As Boolean
        Dim bDecimals As Boolean
        Dim nDigits As Integer
        Dim nCount As Integer
        Dim sResult As String
        Dim sType As String
        Dim sThousands As String
        Dim sDecimals As String
        sResult = String.Empty
        sDecimals = String.Empty
        Try
            sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lFormat & ")) "
            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
            If dDataView.Count > 0 Then
                bFormatOK = True
                bThousands = dDataView(0)("Show Thousands")
                sThousands = dDataView(0)("Thousands Separator").ToString
                bDecimals = dDataView(0)("Show Decimals")
                sDecimals = dDataView(0)("Decimal Separator").ToString
                nDigits = 1
                bFormatOK = True
            Else
                bThousands = True
                sThousands = CStr(c_iniVars.GetThousandChar)
                sDecimals = CStr(c_iniVars.GetDecimalChar)
                bDecimals = True
                nDigits = 1
                bFormatOK = True
            End If

            sType = "Standard"
            If g_nDecDigits > 2 Then
                ' New String("0"c, n) builds the decimal zeros, so 4 digits give the pattern
                ' #0.0000.
                sResult = Format(dWhatNum, "#0." & New String("0"c, g_nDecDigits))
            Else
                sResult = Format(dWhatNum, sType)
            End If

            For nCount = 1 To Len(sResult)
                sType = Mid(sResult, nCount, 1)
                If sType = c_iniVars.GetDecimalChar And bDecimals = True Then
                    Mid(sResult, nCount) = sDecimals
                ElseIf sType = c_iniVars.GetThousandChar And bThousands = True Then
                    Mid(sResult, nCount) = sThousands
                End If
            Next

        Catch ex As Exception
            'doNothing
        End Try

        ReturnFormattedNum3 = sResult
    End Function


    ''' <summary>
    ''' Same lookup and output as ReturnFormattedNum, except that the rounding option is reset to 1
    ''' after the lookup, so the row's Rounding column does not take effect. With Decimal Digits
    ''' above 2, ReturnRoundVal1 turns option 1 into rounding to that many places; with 1 digit it
    ''' rounds to 0.1 and with 0 digits to a whole number.
    ''' </summary>
    Public Function ReturnFormattedNum4(ByVal dWhatNum As Double, ByVal sWhatCode As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim bFormatOK As Boolean
        Dim bThousands As Boolean
        Dim bDecimals As Boolean
        Dim lFormat As Integer
        Dim sType As String = String.Empty
        Dim sThousands As String = String.Empty
        Dim sDecimals As String = String.Empty
        Dim nDigits As Integer
        Dim nRounding As Integer
        Dim nCount As Integer
        Dim RoundNum As Double
        Dim sResult As String

        sResult = String.Empty
        sDecimals = String.Empty
        Try

            If Len(sWhatCode) > 0 Then
                sSQL = "SELECT [Currencies].* FROM [Currencies] WHERE (([Currency]='" & F.CheckForQuote(sWhatCode) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    lFormat = F.GVal(dDataView(0)("Format").ToString)

                    sSQL = "SELECT [Currency Formats].* FROM [Currency Formats] WHERE (([Nr]=" & lFormat & ")) "
                    dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                    If dDataView.Count > 0 Then
                        bFormatOK = True
                        bThousands = dDataView(0)("Show Thousands")
                        sThousands = dDataView(0)("Thousands Separator").ToString
                        bDecimals = dDataView(0)("Show Decimals")
                        sDecimals = dDataView(0)("Decimal Separator").ToString
                        nDigits = F.GVal(dDataView(0)("Decimal Digits").ToString)
                        nRounding = F.GVal(dDataView(0)("Rounding").ToString)
                    Else
                        bThousands = True
                        sThousands = CStr(c_iniVars.GetThousandChar)
                        sDecimals = CStr(c_iniVars.GetDecimalChar)
                        bDecimals = True
                        nDigits = CInt(c_iniVars.GetDecimalDigits)
                        nRounding = 1
                        bFormatOK = True
                    End If
                End If
            End If

            sType = "Standard"
            nRounding = 1

            If bFormatOK = True Then
                RoundNum = ReturnRoundVal1(dWhatNum, nRounding, nDigits)
            Else
                RoundNum = ReturnRoundVal1(dWhatNum, 1, CInt(c_iniVars.GetDecimalDigits))
            End If

            sResult = Format(RoundNum, sType)

            If bFormatOK = True Then
                For nCount = 1 To Len(sResult)
                    sType = Mid(sResult, nCount, 1)
                    If sType = c_iniVars.GetDecimalChar And bDecimals = True Then
                        Mid(sResult, nCount) = sDecimals
                    ElseIf sType = c_iniVars.GetThousandChar And bThousands = True Then
                        Mid(sResult, nCount) = sThousands
                    End If
                Next
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnFormattedNum4 = sResult
    End Function

    ''' <summary>
    ''' Rounds a rate to 4 decimals, or 6 when bSixDigit is True, working on the fraction only and
    ''' restoring the sign at the end; the scaled fraction stays below 1000000, inside the Integer
    ''' range of CInt.
    ''' </summary>
    Public Function ReturnRoundedRate(ByVal dWhatNum As Double, _
                                      Optional ByVal bSixDigit As Boolean = False) As Double
        Dim Num As Double
        Dim RoundNum As Double
        Dim nSign As Integer

        Try
            nSign = Math.Sign(dWhatNum)
            If nSign = 0 Then nSign = 1
            Num = Int(Math.Abs(dWhatNum))
            ' The fraction is taken arithmetically, not from the text as in ReturnRoundVal, so no
            ' separator setting is involved: 1.234567 gives 0.234567, scaled to 2345.67, CInt
            ' 2346, and 1.2346.
            RoundNum = Math.Abs(dWhatNum) - Num
            If bSixDigit = True Then
                RoundNum = CInt(RoundNum * 1000000) / 1000000
            Else
                RoundNum = CInt(RoundNum * 10000) / 10000
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnRoundedRate = (Num + RoundNum) * nSign
    End Function

    ''' <summary>
    ''' Main-database counterpart of SaveCTF, writing Code and Text to table CTF after deleting the
    ''' old rows for the code; exceptions are not caught.
    ''' </summary>
    Public Function SaveMainCTF(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean
        Dim sSQL As String
        Dim sTable As String = ""
        Dim nCount As Integer

        'delete any old record
        arrWhere = Nothing
        nCount = 0
        ReDim arrWhere(nCount)
        arrWhere(nCount).Name = "Code"
        arrWhere(nCount).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"
        BLLDF.DeleteData(DatabaseFunctionBL.DB_MAIN, "CTF", arrWhere)

        arrField = Nothing
        nCount = 0
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Code"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatCode) & "'"
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Text"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatValue) & "'"
        BLLDF.AddData(DatabaseFunctionBL.DB_MAIN, arrField, "CTF")

        Return True
    End Function

    ''' <summary>
    ''' Reads Text for the code from CTF in the main database, falling back to sWhatDefault for a
    ''' missing row or empty text; exceptions reach the caller.
    ''' </summary>
    Public Function GetMainCTF(ByVal sWhatCode As String, ByVal sWhatDefault As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim sReturn As String

        sReturn = ""
        sSQL = "SELECT [CTF].* FROM [CTF] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "
        dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
        If dDataView.Count > 0 Then
            sReturn = dDataView(0)("Text").ToString
        End If

        If sReturn = "" Then sReturn = sWhatDefault

        GetMainCTF = sReturn
    End Function

    ''' <summary>
    ''' Checks the Open Forms table for conflicting entries under the same ID before registering the
    ''' ID and record as open. The record value is read with Val, so non-numeric text counts as 0
    ''' and 12abc as 12. On a conflict a beep and a message box captioned with g_sApptitle are shown
    ''' and False returned without registering; otherwise the pair is inserted and True returned,
    ''' leaving a row that ExitOpenForms with the same pair removes.
    ''' </summary>
    Public Function IsItOkayToEnter(ByVal sWhatID As String, ByVal sWhatRecord As String) As Boolean

        Dim bReturn As Boolean
        Dim sMessage As String = ""
        Dim bMessage As Boolean
        Dim sSQL As String
        Dim nCount As Integer
        Dim sTable As String

        Try
            bReturn = True
            ' Records 0 and above conflict with a -1 entry (message 290) or the same record
            ' already open (292); -1 conflicts with a -3 entry (293); -2 with -1 (290) or with -2
            ' or -3 (291); -3 with -1 (290) or -2 (291). Other negative values skip the checks and
            ' are registered directly.
            Select Case Val(sWhatRecord)
                Case Is >= 0
                    bMessage = SearchForEntry(sWhatID, "-1", 0)
                    If bMessage = True Then
                        sMessage = c_Mess.ShowMessage(290)
                    Else
                        bMessage = SearchForEntry(sWhatID, sWhatRecord, 0)
                        If bMessage = True Then sMessage = c_Mess.ShowMessage(292)
                    End If
                Case -1
                    bMessage = SearchForEntry(sWhatID, "", 1)
                    If bMessage = True Then sMessage = c_Mess.ShowMessage(293)
                Case -2
                    bMessage = SearchForEntry(sWhatID, "-1", 0)
                    If bMessage = True Then
                        sMessage = c_Mess.ShowMessage(290)
                    Else
                        bMessage = SearchForEntry(sWhatID, sWhatRecord, 0)
                        If bMessage = False Then bMessage = SearchForEntry(sWhatID, "-3", 0)
                        If bMessage = True Then sMessage = c_Mess.ShowMessage(291)
                    End If
                Case -3
                    bMessage = SearchForEntry(sWhatID, "-1", 0)
                    If bMessage = True Then
                        sMessage = c_Mess.ShowMessage(290)
                    Else
                        bMessage = SearchForEntry(sWhatID, "-2", 0)
                        If bMessage = True Then sMessage = c_Mess.ShowMessage(291)
                    End If
            End Select
            If Len(sMessage) > 0 Then
                Beep()
                MsgBox(sMessage, vbExclamation, g_sApptitle)
                IsItOkayToEnter = False
                Exit Function
            End If

            'save open record
            ReDim arrField(1)
            nCount = 0
            arrField(nCount).Name = "ID Nr"
            arrField(nCount).Value = "'" & F.CheckForQuote(sWhatID) & "'"
            nCount += 1
            arrField(nCount).Name = "Record Nr"
            arrField(nCount).Value = "'" & F.CheckForQuote(sWhatRecord) & "'"
            sTable = "Open Forms"
            BLLDF.AddData(1, arrField, sTable)
        Catch ex As Exception
            ' Any exception, including one from SearchForEntry, which has no handler of its own,
            ' makes the call return False.
            bReturn = False
        End Try
        Return bReturn


    End Function

    ''' <summary>
    ''' Reports whether Open Forms in the company database holds a row for the ID: option 0 matches
    ''' the given record text, option 1 matches the fixed record -3 and ignores sWhatRecord, and any
    ''' other option returns False without querying.
    ''' </summary>
    Private Function SearchForEntry(ByVal sWhatID As String, ByVal sWhatRecord As String, _
                                    ByVal nWhatOp As Integer) As Boolean
        Dim dDataView As DataView
        Dim sSQL As String = String.Empty
        Dim nCount As Integer
        Dim bReturn As Boolean = False

        Select Case nWhatOp
            Case 0  ' if any other form is trying to open the new Form for the same ID
                sSQL = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & F.CheckForQuote(sWhatID) & "')) "
                sSQL = sSQL & "AND (([Record Nr]='" & F.CheckForQuote(sWhatRecord) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If IsNothing(dDataView) = False Then
                    If dDataView.Count > 0 Then
                        bReturn = True
                    End If
                Else
                    bReturn = False
                End If

            Case 1
                sSQL = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & F.CheckForQuote(sWhatID) & "')) "
                sSQL = sSQL & "AND (([Record Nr]='-3')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
                If IsNothing(dDataView) = False Then
                    If dDataView.Count > 0 Then
                        bReturn = True
                    End If
                Else
                    bReturn = False
                End If
        End Select

        ' Beyond the SQL filter, the first row's ID Nr must equal sWhatID under VB's own string
        ' comparison, so the database's text comparison alone does not decide the result.
        If bReturn = True Then
            bReturn = dDataView(0)("ID Nr").ToString = sWhatID
        End If

        SearchForEntry = bReturn
    End Function

    ''' <summary>
    ''' Removes the Open Forms row registered by IsItOkayToEnter for the same ID and record text.
    ''' Err is cleared so the Err.Number test reflects only this call; True comes back when
    ''' DeleteData returns normally, and an exception leaves the default False.
    ''' </summary>
    Public Function ExitOpenForms(ByVal sWhatID As String, ByVal sWhatRecord As String) As Boolean
        Dim sSQL As String
        Dim nCount As Integer
        Dim sTable As String

        Try
            'delete any old record
            ReDim arrWhere(1)
            nCount = 0
            arrWhere(nCount).Name = "ID Nr"
            arrWhere(nCount).Value = "='" & F.CheckForQuote(sWhatID) & "'"
            nCount += 1
            arrWhere(nCount).Name = "Record Nr"
            arrWhere(nCount).Value = "='" & F.CheckForQuote(sWhatRecord) & "'"
            sTable = "Open Forms"
            Err.Clear()
            BLLDF.DeleteData(DatabaseFunctionBL.DB_COMPANY, sTable, arrWhere)
            ExitOpenForms = (Err.Number = 0)
        Catch ex As Exception
            'doNothing
        End Try
    End Function

    ''' <summary>
    ''' Decides whether a user may open a process given as module.process text, showing a message
    ''' box when access is refused or limited. A user number below 1 is allowed with no lookup. The
    ''' user's level for the module comes from MLB003 and the process's read and write thresholds
    ''' from MLB005; a missing row of either kind shows message 2001 or 2002 and returns False.
    ''' </summary>
    Public Function AccessRight(ByVal lUser As Long, ByVal sProcess As String, ByVal bRead As Integer, _
                                ByVal bHasWrite As Integer) As Boolean
        Dim dDataView As DataView
        Dim sSQL As String
        Dim nCount As Integer
        Dim nModule As Integer
        Dim sMsg As String = "", sMsg1 As String = String.Empty
        Dim nPos As Integer
        Dim nManAcc As Integer
        Dim nProAcc As Integer
        Dim bManWrite As Integer

        ' nCount serves only as a flag: -1 marks a missing row, so the later steps are skipped and
        ' the prepared message is shown.
        nCount = 0

        Try
            If lUser < 1 Then
                AccessRight = True
                Exit Function

            End If
            ' The module number is the text before the first dot: 12.3 gives nPos 3 and module 12.
            ' Text without a dot gives nPos 0, and Left with length -1 throws, which the Catch
            ' turns into False without a message.
            nPos = InStr(sProcess, ".")
            nModule = Val(Left(sProcess, nPos - 1))
            sSQL = "SELECT [MLB003].* FROM [MLB003] WHERE (([UserPModNr]=" & nModule & ")) "
            sSQL = sSQL & "AND (([UserPNr]=" & lUser & ")) "
            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If dDataView.Count > 0 Then
                nManAcc = F.GVal(dDataView(0)("UserPAccess").ToString)
            Else
                sMsg = c_Mess.ShowMessage(2001)
                nCount = -1
            End If

            If nCount <> -1 Then
                sSQL = "SELECT [MLB005].* FROM [MLB005] WHERE (([AcrProCode]='" & F.CheckForQuote(sProcess) & "')) "

                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    nProAcc = Val(dDataView(0)("AcrRead").ToString)
                    bManWrite = Val(dDataView(0)("AcrWrite").ToString)
                Else
                    sMsg = c_Mess.ShowMessage(2002)
                    nCount = -1
                End If
            End If

            ' With bRead set, the level must reach AcrRead; if write is also requested but the
            ' level is below AcrWrite, message 2004 is shown yet the result stays True. With bRead
            ' 0 the level must reach AcrWrite. Level 5, AcrRead 3, AcrWrite 7 with bRead 1 and
            ' bHasWrite 1 return True with message 2004; bRead 0 returns False with the same
            ' message.
            If nCount <> -1 Then
                If bRead <> 0 Then
                    If nManAcc >= nProAcc Then
                        AccessRight = True
                        If nManAcc < bManWrite And bHasWrite <> 0 Then
                            sMsg = c_Mess.ShowMessage(2004)
                        End If
                    Else
                        sMsg = c_Mess.ShowMessage(2003)
                    End If
                ElseIf nManAcc >= bManWrite Then
                    AccessRight = True
                Else
                    sMsg = c_Mess.ShowMessage(2004)
                End If
            End If
            If sMsg <> "" Then Beep()
            If sMsg <> "" Then MsgBox(sMsg, vbInformation, g_sApptitle)
        Catch ex As Exception
            'doNothing
        End Try

    End Function
    ' This function checks user access rights
    ' E: The process (modnr.pronr then 0 then 0)
    ' R: Return True if the user is allowed to view
    Public Function AccessRight1(ByVal lUser As Integer, ByVal sProcess As String, ByVal bRead As Short, _
                                 ByVal bHasWrite As Short) As Boolean
        ' Same decision as AccessRight with Short values and the F.GVal and F.Left calls; a module
        ' number or level beyond the Short range throws on assignment, which the Catch turns into
        ' False.
        Dim dDataView As DataView
        Dim sSQL As String
        Dim nCount As Short
        Dim nModule As Short
        Dim sMsg As String = String.Empty
        Dim sMsg1 As String = String.Empty
        Dim nPos As Short
        Dim nManAcc As Short
        Dim nProAcc As Short
        Dim bManWrite As Short

        Try

            If lUser < 1 Then
                AccessRight1 = True
                Exit Function
            End If
            nPos = InStr(sProcess, ".")
            nModule = F.GVal(F.Left(sProcess, nPos - 1))

            sSQL = "SELECT [MLB003].* FROM [MLB003] WHERE (([UserPModNr]=" & nModule & ")) "
            sSQL = sSQL & "AND (([UserPNr]=" & lUser & ")) "
            dDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dDataView.Count > 0 Then
                nManAcc = F.GVal(dDataView(0)("UserPAccess").ToString)
            Else
                sMsg = c_Mess.ShowMessage(2001)
                nCount = -1
            End If

            If nCount <> -1 Then
                sSQL = "SELECT [MLB005].* FROM [MLB005] WHERE (([AcrProCode]='" & F.CheckForQuote(sProcess) & "')) "
                dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL).DefaultView
                If dDataView.Count > 0 Then
                    nProAcc = Val(dDataView(0)("AcrRead").ToString)
                    bManWrite = Val(dDataView(0)("AcrWrite").ToString)
                Else
                    sMsg = c_Mess.ShowMessage(2002)
                    nCount = -1
                End If
            End If

            If nCount <> -1 Then
                If bRead <> 0 Then
                    If nManAcc >= nProAcc Then
                        AccessRight1 = True
                        If nManAcc < bManWrite And bHasWrite <> 0 Then
                            sMsg = c_Mess.ShowMessage(2004)
                        End If
                    Else
                        sMsg = c_Mess.ShowMessage(2003)
                    End If
                ElseIf nManAcc >= bManWrite Then
                    AccessRight1 = True
                Else
                    sMsg = c_Mess.ShowMessage(2004)
                End If
            End If

            If sMsg <> String.Empty Then Beep()
            If sMsg <> String.Empty Then MsgBox(sMsg, vbInformation, g_sApptitle)
        Catch ex As Exception
            'doNothing
        End Try
    End Function

    ''' <summary>
    ''' Drops the temporary tables listed for a company under the TempTables section of c_INI, then
    ''' clears that entry. The list is split on semicolons, each name is bracketed unless it already
    ''' starts or ends with a bracket, and empty pieces are skipped, so T1;[T2]; drops [T1] and
    ''' [T2]. An exception stops the loop before the entry is cleared, so the same list is read
    ''' again on the next call.
    ''' </summary>
    Public Sub DeleteTempTables(ByVal sCompanyNr As String)
        Dim pTables() As String
        Dim nCount As Short
        Dim sTable As String

        Try
            sTable = c_INI.ReadProfileString("TempTables", sCompanyNr, "")
            If sTable <> "" Then
                pTables = Split(sTable, ";")
                For nCount = 0 To pTables.Length - 1
                    sTable = pTables(nCount).ToString
                    If F.Left(sTable, 1) <> "[" Then sTable = "[" & sTable
                    If F.Right(sTable, 1) <> "]" Then sTable = sTable & "]"
                    ' The emptiness test uses the original piece, because the bracketed copy is
                    ' never empty.
                    If pTables(nCount) <> "" Then
                        BLLDF.DeleteTable(DatabaseFunctionBL.DB_COMPANY, sTable)
                    End If
                Next
                c_INI.SaveProfileString("TempTables", sCompanyNr, "", "")
            End If
        Catch ex As Exception
            'doNothing
        End Try
    End Sub


    ''' <summary>
    ''' Returns the Vatinclu flag of the Vatcat row for the code through FindADORecord in plain
    ''' SELECT mode on database 1; the :: prefix makes the code a quoted string value. An empty
    ''' code, no row or an exception gives False.
    ''' </summary>
    Public Function GetVATIfInclu(ByVal sWhatCode As String) As Boolean
        Dim bReturn As Boolean
        Dim dDataView As DataView = Nothing

        Try
            If sWhatCode <> "" Then
                If FindADORecord(0, 1, dDataView, "MLG004_VatcatKey", "Vatcat", "::" & sWhatCode, "") Then
                    bReturn = CBool(dDataView(0)("Vatinclu").ToString)
                End If
            End If

        Catch ex As Exception
            'doNothing
        Finally
            'doNothing
        End Try

        Return bReturn

    End Function


    ''' <summary>
    ''' Same lookup as GetVATIfInclu, reading the VatUrproduktion column instead.
    ''' </summary>
    Public Function GetVATIfUr(ByVal sWhatCode As String) As Boolean
        Dim bReturn As Boolean
        Dim dDataView As DataView = Nothing

        Try
            If sWhatCode <> "" Then
                If FindADORecord(0, 1, dDataView, "MLG004_VatcatKey", "Vatcat", "::" & sWhatCode, "") Then
                    bReturn = CBool(dDataView(0)("VatUrproduktion").ToString)
                End If
            End If

        Catch ex As Exception
            'doNothing
        Finally
            'doNothing
        End Try

        Return bReturn

    End Function

    Public Function FindADORecord(ByVal nProcedureType As Short, ByVal nDB As Short, ByRef dDataView As DataView, _
                                  ByVal sName As String, ByVal sFields As String, ByVal sValues As String, _
                                  ByVal sOrder As String, Optional ByVal bSPValue As Boolean = False) As Boolean
        Dim sTemp As String()

        Dim nCount As Short
        Dim sTemp2 As String
        Dim bRet As Boolean
        Dim bSelect As Boolean
        Dim sAllValues As System.Collections.SortedList
        Dim sAllFields As System.Collections.SortedList
        Dim sAllTypes As System.Collections.SortedList
        Dim sAllOrders As System.Collections.SortedList
        Dim sVal As String = String.Empty

        Dim tempvalue As String
        Dim nIsString As Boolean
        Dim objPrm As System.Data.Common.DbParameter
        Dim objPrms() As System.Data.Common.DbParameter
        Dim objHelper As fennoNex.DbCompanyHelperDA
        Dim nType As System.Data.DbType
        Dim nParaCount As Short
        Dim sSQL As String = String.Empty

        objHelper = New fennoNex.DbCompanyHelperDA

        sAllFields = New System.Collections.SortedList
        sAllValues = New System.Collections.SortedList
        sAllOrders = New System.Collections.SortedList
        sAllTypes = New System.Collections.SortedList

        sVal = String.Empty
        bRet = True
        Try

            ' sValues holds either one value or type;value pairs where type 1 marks a number.
            ' nParaCount becomes UBound\2, so 1;5;0;abc gives 1 and a loop over two pairs, while
            ' fewer than three semicolons give 0 and the whole text is handled as one value.
            sTemp = Split(sValues, ";")
            nParaCount = UBound(sTemp)
            nParaCount = nParaCount \ 2

            If nParaCount > 0 Then
                For nCount = 0 To nParaCount
                    If sTemp(nCount * 2) = "1" Then
                        sAllValues.Add(nCount, F.GVal(sTemp(nCount * 2 + 1)))
                        If nProcedureType = 1 Then
                            sAllTypes.Add(nCount, "int")
                        End If
                    Else
                        sAllValues.Add(nCount, sTemp(nCount * 2 + 1))
                        ' String values are quoted only for a plain SELECT with c_nDB 0 or 1;
                        ' numeric ones pass through F.GVal unquoted.
                        If c_nDB = 0 Or (c_nDB = 1 And nProcedureType = 0) Then
                            sVal = ""
                            sVal = sAllValues(nCount)
                            sAllValues(nCount) = "'" & F.CheckForQuote(sVal) & "'"
                        End If
                        If nProcedureType = 1 Then
                            sAllTypes.Add(nCount, "str")
                        End If
                    End If
                Next
                ' Fields are split the same way and keyed by position, so the nth field pairs with
                ' the nth value in both the WHERE text and the parameter list.
                sTemp = Split(sFields, ";")
                nParaCount = UBound(sTemp)

                If nParaCount > 0 Then
                    For nCount = 0 To nParaCount
                        sAllFields(nCount) = Trim(sTemp(nCount))
                    Next
                End If
            Else
                ' A single value may start with :: to force string handling: the prefix is removed
                ' and the rest quoted for c_nDB 0 or a SELECT. Without it a SELECT quotes only
                ' values IsNumeric rejects, so 42 stays bare and A42 is quoted.
                If sValues <> "" Then
                    sAllValues.Add(0, sValues)
                    If sValues.Length > 2 Then
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            sAllValues(0) = sValues
                            sVal = ""
                            sVal = sAllValues(0)
                            If c_nDB = 0 Or nProcedureType = 0 Then sAllValues(0) = "'" & F.CheckForQuote(sVal) & "'"
                            nIsString = True
                        Else
                            If nProcedureType = 0 Then
                                If IsNumeric(sAllValues(0)) = False Then
                                    sVal = ""
                                    sVal = sAllValues(0)
                                    sAllValues(0) = "'" & F.CheckForQuote(sVal) & "'"
                                End If
                            End If
                        End If
                    Else
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            sAllValues(0) = sValues
                            sVal = ""
                            sVal = sAllValues(0)
                            If c_nDB = 0 Or nProcedureType = 0 Then sAllValues(0) = "'" & F.CheckForQuote(sVal) & "'"
                            nIsString = True
                        Else
                            If nProcedureType = 0 Then
                                If IsNumeric(sAllValues(0)) = False Then
                                    sVal = ""
                                    sVal = sAllValues(0)
                                    sAllValues(0) = "'" & F.CheckForQuote(sVal) & "'"
                                End If
                            End If
                        End If
                    End If
                    ' The whole sFields text becomes the single field name, so in single-value
                    ' mode it must name one column.
                    sAllFields.Add(0, sFields)
                    ' For a procedure call the parameter type is int only for a numeric value
                    ' without the :: prefix; ::123 stays str.
                    If nProcedureType = 1 Then
                        If sValues.ToString <> "" Then
                            If IsNumeric(sValues) Then
                                If nIsString = True Then
                                    sAllTypes.Add(0, "str")
                                Else
                                    sAllTypes.Add(0, "int")
                                End If
                            Else
                                sAllTypes.Add(0, "str")
                            End If
                        End If
                    End If
                End If
            End If
            ' Order columns are split on semicolons and trimmed; a single entry is used as given.
            If sOrder <> "" Then
                sTemp = Split(sOrder, ";")
                nParaCount = UBound(sTemp)
                If nParaCount > 0 Then
                    For nCount = 0 To nParaCount
                        sAllOrders.Add(nCount, Trim(sTemp(nCount)))
                    Next
                Else
                    sAllOrders.Add(0, sOrder)
                End If
            End If
            If c_nDB = 0 Then
                bSelect = True
                Try

                    ' When the name has an underscore and the F.Right test matches KEY, the pieces
                    ' before the last underscore are joined without underscores, so a name split
                    ' into MLG004 and VatcatKey becomes MLG004.
                    If sName.Contains("_") And F.Right(sName, 3).ToUpper = "KEY" Then
                        sTemp = Split(sName, "_")
                        sName = ""
                        For nCount = 0 To sTemp.Length - 2
                            sName += sTemp(nCount).ToString
                        Next
                        sName = Trim(Replace(sName, "_", "").ToString)
                    End If
                Catch ex As Exception
                End Try
            ElseIf nProcedureType = 0 Then
                bSelect = True
                Try

                    If sName.Contains("_") And F.Right(sName, 3).ToUpper = "KEY" Then
                        sTemp = Split(sName, "_")
                        sName = ""
                        For nCount = 0 To sTemp.Length - 2
                            sName += sTemp(nCount).ToString
                        Next
                        sName = Trim(Replace(sName, "_", "").ToString)
                    End If
                Catch ex As Exception
                End Try
            ElseIf nProcedureType = 1 Then
                bSelect = False

                sVal = ""

                nParaCount = sAllValues.Count


                If nParaCount = 1 Then

                    ' A single parameter named @ plus the field, for example @Vatcat for field
                    ' Vatcat, typed Int64 for int and String for str.
                    ReDim objPrms(nParaCount - 1)
                    tempvalue = sAllTypes(0).ToString
                    If tempvalue = "int" Then
                        nType = DbType.Int64
                    ElseIf tempvalue = "str" Then
                        nType = DbType.String
                    End If

                    sVal = sVal + "@" & sAllFields(0).ToString
                    objPrms(0) = objHelper.CreateParameter(sVal, nType, sAllValues(0).ToString)

                    If bSPValue = True Then
                        nParaCount = 0

                        ' The scalar result is stored in the Short nParaCount, so a value beyond
                        ' the Short range throws and ends as False.
                        nParaCount = BLLDF.ExecuteStoredProcedureValue(nDB, sName, objPrms)
                        bRet = (nParaCount <> 0)
                    Else
                        dDataView = BLLDF.ExecuteStoredProcedureData(nDB, sName, objPrms).DefaultView
                        If IsNothing(dDataView) = False Then
                            If dDataView.Count <= 0 Then bRet = False
                        Else
                            bRet = False
                        End If
                    End If
                ElseIf nParaCount > 1 Then
                    ReDim objPrms(nParaCount - 1)

                    For nCount = 0 To nParaCount - 1
                        tempvalue = sAllTypes(nCount).ToString
                        If tempvalue = "int" Then
                            nType = DbType.Int64
                        ElseIf tempvalue = "str" Then
                            nType = DbType.String
                        End If

                        sVal = "@" & sAllFields(nCount).ToString
                        objPrms(nCount) = objHelper.CreateParameter(sVal, nType, sAllValues(nCount).ToString)
                    Next

                    If bSPValue = True Then
                        nParaCount = 0
                        nParaCount = BLLDF.ExecuteStoredProcedureValue(nDB, sName, objPrms)
                        bRet = (nParaCount <> 0)
                    Else
                        dDataView = BLLDF.ExecuteStoredProcedureData(nDB, sName, objPrms).DefaultView
                        If IsNothing(dDataView) = False Then
                            If dDataView.Count <= 0 Then bRet = False
                        Else
                            bRet = False
                        End If
                    End If
                End If
            End If
            ' The SELECT joins the conditions with AND and the order columns with commas: fields
            ' Code;Nr, values 0;AB;1;7 and order Nr give SELECT * FROM [T] WHERE ( ([Code]='…')
            ' AND ([Nr]=…) ) ORDER By Nr, with the string value quoted and the number bare.
            If bSelect = True Then

                sSQL = "SELECT * FROM [" & sName & "] "

                nParaCount = sAllValues.Count
                If nParaCount = 1 Then
                    sSQL = sSQL & "WHERE " _
                    & "(([" & sAllFields(0).ToString & "]" & "=" & sAllValues(0).ToString & "))" & " "
                Else
                    If nParaCount > 1 Then
                        sSQL = sSQL & "WHERE ( "

                        For nCount = 0 To nParaCount - 1
                            sSQL = sSQL & "([" & sAllFields(nCount).ToString & "]" & "=" _
                            & sAllValues(nCount).ToString & ") "

                            If nCount <> nParaCount - 1 Then
                                sSQL = sSQL & "AND "
                            End If
                        Next
                        sSQL = sSQL & ") "
                    End If
                End If
                nParaCount = sAllOrders.Count
                If nParaCount = 1 Then
                    sSQL = sSQL & "ORDER By "
                    sSQL = sSQL & sAllOrders(0).ToString
                Else
                    If nParaCount > 1 Then
                        sSQL = sSQL & "ORDER By "

                        For nCount = 0 To nParaCount - 1
                            sSQL = sSQL & sAllOrders(nCount).ToString
                            If nCount <> nParaCount - 1 Then
                                sSQL = sSQL & ", "
                            End If
                        Next
                    End If
                End If
                ' bRet started True and is cleared only by a missing or empty view or by an
                ' exception.
                dDataView = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView

                If IsNothing(dDataView) = False Then
                    If dDataView.Count <= 0 Then bRet = False
                Else
                    bRet = False
                End If
            End If
        Catch ex As Exception
            bRet = False
        End Try
        FindADORecord = bRet

    End Function

    Public Sub UpdateRTF(ByVal sSQL As String, ByVal sRTF As String)
        Try

            Dim prmPassword(0) As System.Data.Common.DbParameter
            Dim objHelper As New fennoNex.DbCompanyHelperDA

            prmPassword(0) = objHelper.CreateParameter("@RTF", System.Data.DbType.String, sRTF)
            BLLDF.ExecuteSQLParam(DatabaseFunctionBL.DB_COMPANY, sSQL, prmPassword)

        Catch ex As Exception
            'doNothing
        End Try
    End Sub

    ' This function retrieves the primary number from a recordset
    Public Function ReturnPrimaryNr(ByVal sTable As String, ByVal sField As String) As Object
        ' Returns the highest value of sField in sTable of the company database, read from a
        ' descending TOP 1 query; an empty table or an exception gives 0. Table and field are
        ' inserted as given, so names with spaces must arrive bracketed, and the Integer comes
        ' back boxed in Object.
        Dim nResult As Integer

        Dim sSQL As String
        Dim dDataView As DataView


        Try
            dDataView = Nothing

            sSQL = "SELECT TOP 1 " & sField & " FROM " & sTable & " ORDER BY " & sField & " desc;"
            dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView

            If dDataView.Count > 0 Then
                nResult = F.GVal(dDataView(0)(0).ToString)
            End If
        Catch ex As Exception
            'doNothing
        End Try

        ReturnPrimaryNr = nResult
    End Function

    ''' <summary>
    ''' Reads the Text1 column of the MLCTF row for the code, falling back to sWhatDefault for a
    ''' missing row or empty text; exceptions reach the caller.
    ''' </summary>
    Public Function GetCTFText1(ByVal sWhatCode As String, ByVal sWhatDefault As String) As String
        Dim sSQL As String
        Dim dDataView As DataView
        Dim sReturn As String

        sReturn = ""
        sSQL = "SELECT [MLCTF].* FROM [MLCTF] WHERE (([Code]='" & F.CheckForQuote(sWhatCode) & "')) "
        dDataView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView
        If dDataView.Count > 0 Then
            sReturn = dDataView(0)("Text1").ToString
        End If

        If sReturn = "" Then sReturn = sWhatDefault
        GetCTFText1 = sReturn
    End Function

    ''' <summary>
    ''' Writes Code and Text1 after deleting the MLCTF rows for the code, so a Text value written by
    ''' SaveCTF under the same code is not kept; the two savers replace each other's row. Exceptions
    ''' are not caught.
    ''' </summary>
    Public Function SaveCTFText1(ByVal sWhatCode As String, ByVal sWhatValue As String) As Boolean
        Dim sSQL As String
        Dim sTable As String = ""
        Dim nCount As Integer

        'delete any old record
        arrWhere = Nothing
        nCount = 0
        ReDim arrWhere(nCount)
        arrWhere(nCount).Name = "Code"
        arrWhere(nCount).Value = " = '" & F.CheckForQuote(sWhatCode) & "'"
        BLLDF.DeleteData(DatabaseFunctionBL.DB_COMPANY, "MLCTF", arrWhere)

        arrField = Nothing
        nCount = 0
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Code"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatCode) & "'"
        nCount += 1
        ReDim Preserve arrField(nCount)
        arrField(nCount).Name = "Text1"
        arrField(nCount).Value = "'" & F.CheckForQuote(sWhatValue) & "'"
        BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, arrField, "MLCTF")

        Return True
    End Function

    ''' <summary>
    ''' Appends an entry to InnLogs in the main database and keeps at most 300 entries per mode. Nr
    ''' comes from GetInnLogsNr, the date is the current time in the literal form for c_nDB,
    ''' followed by text, mode and user. When the mode then holds more than 300 rows, all of them
    ''' are deleted and the 300 newest re-inserted, so with 301 rows exactly the oldest one goes.
    ''' </summary>
    Public Sub SaveInnLogs(ByVal sText As String, ByVal sUser As String, ByVal nMode As LogMode)
        Dim m_dv As DataTable
        Dim m_sAux As String
        Dim nAux As Short
        Dim lIndex As Integer

        Try
            arrField = Nothing
            nAux = 0
            ReDim Preserve arrField(nAux)
            arrField(nAux).Name = "Nr"
            arrField(nAux).Value = GetInnLogsNr(nMode)
            '-----------------------------------------------------------------------
            nAux += 1
            ReDim Preserve arrField(nAux)
            arrField(nAux).Name = "Date"
            ' c_nDB 0 writes a #MM/dd/yyyy HH:mm:ss# literal and any other value a
            ' CONVERT(DATETIME, '...', 101) call; the escaped slashes stay slashes whatever the
            ' culture's date separator is.
            If c_nDB = 0 Then
                arrField(nAux).Value = "#" & Now().ToString("MM\/dd\/yyyy HH:mm:ss") _
                    & "#"
            Else
                arrField(nAux).Value = "CONVERT(DATETIME, '" & _
                   Now().ToString("MM\/dd\/yyyy HH:mm:ss") & "', 101)"
            End If

            '------------------------------------------------------------------------
            nAux += 1
            ReDim Preserve arrField(nAux)
            arrField(nAux).Name = "Text"
            arrField(nAux).Value = "'" & F.CheckForQuote(sText) & "'"
            '------------------------------------------------------------------------
            nAux += 1
            ReDim Preserve arrField(nAux)
            arrField(nAux).Name = "Mode"
            arrField(nAux).Value = nMode
            '------------------------------------------------------------------------
            nAux += 1
            ReDim Preserve arrField(nAux)
            arrField(nAux).Name = "User"
            arrField(nAux).Value = "'" & F.CheckForQuote(sUser) & "'"

            BLLDF.AddData(DatabaseFunctionBL.DB_MAIN, arrField, "InnLogs")
            '------------------------------------------------------------------------
            m_sAux = "SELECT [InnLogs].* FROM [InnLogs] WHERE [InnLogs].[Mode] = " & _
                            nMode & " ORDER BY [InnLogs].[Date] DESC, [InnLogs].[Nr] DESC "

            ' The query runs after the insert, so the new entry is counted, and rows are ordered
            ' by Date and then Nr, both descending, so the newest come first.
            m_dv = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, m_sAux)
            If m_dv.Rows.Count > 300 Then
                m_sAux = "DELETE FROM [InnLogs] WHERE [InnLogs].[Mode] = " & nMode & ""

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_MAIN, m_sAux)

                ' Each re-insert asks GetInnLogsNr again; the mode was just emptied, so numbering
                ' restarts at 1, the newest kept entry gets Nr 1 and the oldest Nr 300, while
                ' Date, Text and User keep their stored values.
                For lIndex = 0 To 299
                    With m_dv.Rows(lIndex)
                        arrField = Nothing
                        nAux = 0
                        ReDim Preserve arrField(nAux)
                        arrField(nAux).Name = "Nr"
                        arrField(nAux).Value = GetInnLogsNr(nMode)
                        '-----------------------------------------------------------------------
                        nAux += 1
                        ReDim Preserve arrField(nAux)
                        arrField(nAux).Name = "Date"
                        ' A Date that IsDate cannot read is written as NULL instead of a literal.
                        If IsDate(.Item("Date").ToString) Then
                            If c_nDB = 0 Then
                                arrField(nAux).Value = "#" & Date.Parse(.Item("Date").ToString).ToString("MM\/dd\/yyyy HH:mm:ss") _
                                    & "#"
                            Else
                                arrField(nAux).Value = "CONVERT(DATETIME, '" & _
                                    Date.Parse(.Item("Date").ToString).ToString("MM\/dd\/yyyy HH:mm:ss") & "', 101)"
                            End If
                        Else
                            arrField(nAux).Value = "NULL"
                        End If
                        '------------------------------------------------------------------------
                        nAux += 1
                        ReDim Preserve arrField(nAux)
                        arrField(nAux).Name = "Text"
                        arrField(nAux).Value = "'" & F.CheckForQuote(.Item("Text").ToString) & "'"
                        '------------------------------------------------------------------------
                        nAux += 1
                        ReDim Preserve arrField(nAux)
                        arrField(nAux).Name = "Mode"
                        arrField(nAux).Value = nMode
                        '------------------------------------------------------------------------
                        nAux += 1
                        ReDim Preserve arrField(nAux)
                        arrField(nAux).Name = "User"
                        arrField(nAux).Value = "'" & F.CheckForQuote(.Item("User").ToString) & "'"

                        BLLDF.AddData(DatabaseFunctionBL.DB_MAIN, arrField, "InnLogs")
                    End With
                Next lIndex
            End If
        Catch ex As Exception
            'doNothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns one more than the highest Nr stored for the mode, or 1 when the mode has no rows, so
    ''' a highest Nr of 41 gives 42. If the query throws, the function falls off the end and returns
    ''' 0.
    ''' </summary>
    Private Function GetInnLogsNr(ByVal nMode As LogMode) As Integer
        Dim dtInnLogs As DataTable
        Dim sSQL As String

        Try
            sSQL = "SELECT TOP 1 [InnLogs].[Nr] FROM [InnLogs] WHERE [InnLogs].[Mode] = " & _
                            nMode & " ORDER BY [InnLogs].[Nr] DESC "

            dtInnLogs = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_MAIN, sSQL)
            If dtInnLogs.Rows.Count > 0 Then
                Return Val(dtInnLogs.Rows(0)("Nr").ToString) + 1
            Else
                Return 1
            End If
        Catch ex As Exception
            'doNothing
        End Try
    End Function

    ''' <summary>
    ''' Values stored in the Mode column of InnLogs; numbering and the 300-row limit are kept
    ''' separately for each value.
    ''' </summary>
    Public Enum LogMode As Integer
        BackupDB = 1
    End Enum

End Class
