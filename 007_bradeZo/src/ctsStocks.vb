' Runs structure checks that adjust database columns, using database helpers passed to the
' constructor and schema tables and flags set through write-only properties. GetStructureName
' turns a numeric index into the name of a check routine, and CheckMLI001Artsupdesc is one such
' routine: it reads a column's length from the table set through dtColumn1 and widens the column
' through BLLDF.ExecuteSQL. Set dtColumn1 before that check runs, and pass the database type to
' the constructor, since it decides which SQL dialect the ALTER uses. The shown methods catch
' exceptions without rethrowing them, so callers see a failure only as an empty or False result.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports quanoNex
Imports melraNo.innGlobal
Imports fenmeTia.innFunctions
Imports calsaVel.Messages
Imports ixleNia.innFormats

Partial Public Class ctsStocks

    ''' <summary>
    ''' Receives InitDB calls and runs the ALTER statements; assigned from the constructor's blldf1
    ''' argument, so it stays Nothing until the constructor has run.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    ''' <summary>
    ''' A second database helper taken from the constructor's blldfMDM1 argument and kept apart from
    ''' BLLDF.
    ''' </summary>
    Private BLLDFMDM As vallaTro.DatabaseFunctionBL = Nothing
    Private OLEDBConn1 As OleDbConnection
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
    ''' <summary>
    ''' The constructor writes the date format into this instance's g_sDateFormat.
    ''' </summary>
    Private globalvars As New ixleNia.innFormats
    Private g_DataFunctions As DataFunctions = Nothing
    Private g_Messages As calsaVel.Messages = Nothing

    Private arrField() As utField
    Private arrWhere() As utField

    ''' <summary>
    ''' In CheckMLI001Artsupdesc, 0 selects the TEXT(n) column syntax and any other value selects
    ''' the nvarchar syntax.
    ''' </summary>
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' Filled through dtIndex1.
    ''' </summary>
    Private SchemaTable As DataTable
    ''' <summary>
    ''' Filled through dtColumn1 and filtered by CheckMLI001Artsupdesc on TABLE_NAME and
    ''' COLUMN_NAME, reading CHARACTER_MAXIMUM_LENGTH, so it must carry those three columns.
    ''' </summary>
    Private SchemaTableT As DataTable
    Private CurVer1 As String
    Private OldVer1 As String
    Private sFields As String
    Private sValues As String
    Private bCreated As Boolean
    Private bWebshop1 As Boolean
    Private bPackingIncluded1 As Boolean
    Private bSPF1 As Boolean
    Private bDorritec1 As Boolean

    ''' <summary>
    ''' Write-only, so the flag can be set from outside but read only inside the class through
    ''' bSPF1; the three properties below follow the same pattern.
    ''' </summary>
    Public WriteOnly Property bSPF() As Boolean
        Set(ByVal Value As Boolean)
            bSPF1 = Value
        End Set
    End Property

    Public WriteOnly Property bDorritec() As Boolean
        Set(ByVal Value As Boolean)
            bDorritec1 = Value
        End Set
    End Property

    Public WriteOnly Property bPackingIncluded() As Boolean
        Set(ByVal Value As Boolean)
            bPackingIncluded1 = Value
        End Set
    End Property

    Public WriteOnly Property bWebshop() As Boolean
        Set(ByVal Value As Boolean)
            bWebshop1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside an SQL string literal, e.g. it's
    ''' becomes it''s; Nothing comes back as an empty string from Replace.
    ''' </summary>
    Private Function CheckForQuote(ByVal sWhatString As String) As String

        CheckForQuote = Replace(sWhatString, "'", "''")

    End Function

    ''' <summary>
    ''' Removes ampersand markers from trimmed text and keeps one literal ampersand for each doubled
    ''' pair, e.g. "&amp;File" gives "File" and "A&amp;&amp;B" gives "A&amp;B"; if an exception
    ''' occurs, whatever was built so far is returned.
    ''' </summary>
    Public Function StripULine(ByVal sWhat As String) As String

        Dim i As Integer
        Dim sMid As String
        Dim sResult As String = ""
        Dim sLine As String
        Try

            sLine = Trim(sWhat)
            ' Mid is 1-based, so the loop runs from 1 to Len; an empty or all-space input skips
            ' the loop and returns an empty string.
            For i = 1 To Len(sLine)
                sMid = Mid(sLine, i, 1)
                ' An ampersand is dropped unless the next character is also one. For "A&&B",
                ' position 2 sees "&" next and appends one "&", position 3 sees "B" next and
                ' appends nothing. A trailing single "&" is dropped because Mid past the end gives
                ' an empty string.
                If sMid = "&" Then
                    If Mid(sLine, i + 1, 1) = "&" Then
                        sResult = sResult & sMid
                    End If
                Else
                    sResult = sResult & sMid
                End If
            Next

        Catch ex As Exception

        End Try

        StripULine = sResult

    End Function

    ''' <summary>
    ''' Stored in OldVer1; paired with CurVersion, which fills CurVer1.
    ''' </summary>
    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property

    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets SchemaTable, which is separate from the column table behind dtColumn1.
    ''' </summary>
    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets SchemaTableT, the column metadata read by CheckMLI001Artsupdesc; if it is never set,
    ''' that check's Select fails, the exception is caught and the check returns False.
    ''' </summary>
    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTableT = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards every argument unchanged to BLLDF, so it works only after the constructor has
    ''' stored a helper there.
    ''' </summary>
    Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)
        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
    End Sub

    ''' <summary>
    ''' Stores the injected helpers before reading the date format, so a failure while getting the
    ''' format still leaves the helpers assigned; the exception is then caught and construction
    ''' completes.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL, ByVal g_DatafunctionsDB1 As quanoNex.DataFunctionsDB, ByVal g_Datafunctions1 As quanoNex.DataFunctions, ByVal blldfMDM1 As vallaTro.DatabaseFunctionBL)
        Try
            g_nDatabaseType = nDatabaseType
            BLLDF = blldf1
            g_DatafunctionsDB = g_DatafunctionsDB1
            g_DataFunctions = g_Datafunctions1
            BLLDFMDM = blldfMDM1
            globalvars.g_sDateFormat = New fenmeTia.InitVars().GetDateFormat
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Maps an index to the name of a structure check. Indexes 0 to 134 give "Check" followed by
    ''' index plus one, and 135 to 150 give named checks. Any other value, including negatives,
    ''' matches no case and returns an empty string.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String

        Dim sStruct As String = ""
        Try
            ' Worked examples: 0 gives "Check1", 9 gives "Check10", 134 gives "Check135".
            Select Case nIndex
                Case 0
                    sStruct = "Check1"
                Case 1
                    sStruct = "Check2"
                Case 2
                    sStruct = "Check3"
                Case 3
                    sStruct = "Check4"
                Case 4
                    sStruct = "Check5"
                Case 5
                    sStruct = "Check6"
                Case 6
                    sStruct = "Check7"
                Case 7
                    sStruct = "Check8"
                Case 8
                    sStruct = "Check9"
                Case 9
                    sStruct = "Check10"
                Case 10
                    sStruct = "Check11"
                Case 11
                    sStruct = "Check12"
                Case 12
                    sStruct = "Check13"
                Case 13
                    sStruct = "Check14"
                Case 14
                    sStruct = "Check15"
                Case 15
                    sStruct = "Check16"
                Case 16
                    sStruct = "Check17"
                Case 17
                    sStruct = "Check18"
                Case 18
                    sStruct = "Check19"
                Case 19
                    sStruct = "Check20"
                Case 20
                    sStruct = "Check21"
                Case 21
                    sStruct = "Check22"
                Case 22
                    sStruct = "Check23"
                Case 23
                    sStruct = "Check24"
                Case 24
                    sStruct = "Check25"
                Case 25
                    sStruct = "Check26"
                Case 26
                    sStruct = "Check27"
                Case 27
                    sStruct = "Check28"
                Case 28
                    sStruct = "Check29"
                Case 29
                    sStruct = "Check30"
                Case 30
                    sStruct = "Check31"
                Case 31
                    sStruct = "Check32"
                Case 32
                    sStruct = "Check33"
                Case 33
                    sStruct = "Check34"
                Case 34
                    sStruct = "Check35"
                Case 35
                    sStruct = "Check36"
                Case 36
                    sStruct = "Check37"
                Case 37
                    sStruct = "Check38"
                Case 38
                    sStruct = "Check39"
                Case 39
                    sStruct = "Check40"
                Case 40
                    sStruct = "Check41"
                Case 41
                    sStruct = "Check42"
                Case 42
                    sStruct = "Check43"
                Case 43
                    sStruct = "Check44"
                Case 44
                    sStruct = "Check45"
                Case 45
                    sStruct = "Check46"
                Case 46
                    sStruct = "Check47"
                Case 47
                    sStruct = "Check48"
                Case 48
                    sStruct = "Check49"
                Case 49
                    sStruct = "Check50"
                Case 50
                    sStruct = "Check51"
                Case 51
                    sStruct = "Check52"
                Case 52
                    sStruct = "Check53"
                Case 53
                    sStruct = "Check54"
                Case 54
                    sStruct = "Check55"
                Case 55
                    sStruct = "Check56"
                Case 56
                    sStruct = "Check57"
                Case 57
                    sStruct = "Check58"
                Case 58
                    sStruct = "Check59"
                Case 59
                    sStruct = "Check60"
                Case 60
                    sStruct = "Check61"
                Case 61
                    sStruct = "Check62"
                Case 62
                    sStruct = "Check63"
                Case 63
                    sStruct = "Check64"
                Case 64
                    sStruct = "Check65"
                Case 65
                    sStruct = "Check66"
                Case 66
                    sStruct = "Check67"
                Case 67
                    sStruct = "Check68"
                Case 68
                    sStruct = "Check69"
                Case 69
                    sStruct = "Check70"
                Case 70
                    sStruct = "Check71"
                Case 71
                    sStruct = "Check72"
                Case 72
                    sStruct = "Check73"
                Case 73
                    sStruct = "Check74"
                Case 74
                    sStruct = "Check75"
                Case 75
                    sStruct = "Check76"
                Case 76
                    sStruct = "Check77"
                Case 77
                    sStruct = "Check78"
                Case 78
                    sStruct = "Check79"
                Case 79
                    sStruct = "Check80"
                Case 80
                    sStruct = "Check81"
                Case 81
                    sStruct = "Check82"
                Case 82
                    sStruct = "Check83"
                Case 83
                    sStruct = "Check84"
                Case 84
                    sStruct = "Check85"
                Case 85
                    sStruct = "Check86"
                Case 86
                    sStruct = "Check87"
                Case 87
                    sStruct = "Check88"
                Case 88
                    sStruct = "Check89"
                Case 89
                    sStruct = "Check90"
                Case 90
                    sStruct = "Check91"
                Case 91
                    sStruct = "Check92"
                Case 92
                    sStruct = "Check93"
                Case 93
                    sStruct = "Check94"
                Case 94
                    sStruct = "Check95"
                Case 95
                    sStruct = "Check96"
                Case 96
                    sStruct = "Check97"
                Case 97
                    sStruct = "Check98"
                Case 98
                    sStruct = "Check99"
                Case 99
                    sStruct = "Check100"
                Case 100
                    sStruct = "Check101"
                Case 101
                    sStruct = "Check102"
                Case 102
                    sStruct = "Check103"
                Case 103
                    sStruct = "Check104"
                Case 104
                    sStruct = "Check105"
                Case 105
                    sStruct = "Check106"
                Case 106
                    sStruct = "Check107"
                Case 107
                    sStruct = "Check108"
                Case 108
                    sStruct = "Check109"
                Case 109
                    sStruct = "Check110"
                Case 110
                    sStruct = "Check111"
                Case 111
                    sStruct = "Check112"
                Case 112
                    sStruct = "Check113"
                Case 113
                    sStruct = "Check114"
                Case 114
                    sStruct = "Check115"
                Case 115
                    sStruct = "Check116"
                Case 116
                    sStruct = "Check117"
                Case 117
                    sStruct = "Check118"
                Case 118
                    sStruct = "Check119"
                Case 119
                    sStruct = "Check120"
                Case 120
                    sStruct = "Check121"
                Case 121
                    sStruct = "Check122"
                Case 122
                    sStruct = "Check123"
                Case 123
                    sStruct = "Check124"
                Case 124
                    sStruct = "Check125"
                Case 125
                    sStruct = "Check126"
                Case 126
                    sStruct = "Check127"
                Case 127
                    sStruct = "Check128"
                Case 128
                    sStruct = "Check129"
                Case 129
                    sStruct = "Check130"
                Case 130
                    sStruct = "Check131"
                Case 131
                    sStruct = "Check132"
                Case 132
                    sStruct = "Check133"
                Case 133
                    sStruct = "Check134"
                Case 134
                    sStruct = "Check135"
                ' From here on the names no longer follow the numbering: 135 gives
                ' "CheckeGroupcatIDMDB", and 141 gives "CheckMLI001Artsupdesc", the routine below.
                Case 135
                    sStruct = "CheckeGroupcatIDMDB"
                Case 136
                    sStruct = "CheckMLI001Version"
                Case 137
                    sStruct = "CheckMLI003Version"
                Case 138
                    sStruct = "CheckMLI003Seriennummer"
                Case 139
                    sStruct = "CheckMLI005"
                Case 140
                    sStruct = "CheckMLI004AdditionalFields"
                Case 141
                    sStruct = "CheckMLI001Artsupdesc"
                Case 142
                    sStruct = "CheckMLIeGroupDisabled"
                Case 143
                    sStruct = "CheckPodPageBreak"
                Case 144
                    sStruct = "CheckMLI001Location"
                Case 145
                    sStruct = "CheckUndoFlag"
                Case 146
                    sStruct = "CheckMLI021AdditionalField"
                Case 147
                    sStruct = "CheckArtLastInv"
                Case 148
                    sStruct = "CheckSyncTime"
                Case 149
                    sStruct = "CheckMLI001DiscountGroup"
                Case 150
                    sStruct = "CheckMLI011SetDescription"

            End Select

        Catch ex As Exception

        End Try
        GetStructureName = sStruct
    End Function

    ''' <summary>
    ''' Widens MLI001.Artsupdesc to 100 characters when its recorded length is from 0 to 99. Returns
    ''' True once the work finishes, whether or not an ALTER was needed, and False when any step
    ''' throws.
    ''' </summary>
    Private Function CheckMLI001Artsupdesc() As Boolean

        Dim bDB_Exists As Boolean
        Dim bResult As Boolean
        Dim nMaxChar As Integer
        Try
            Dim NewRow As DataRow()
            Dim sSQL As String
            Dim sTable As String = "MLI001"
            ' The filter string holds only fixed literals, so no quoting through CheckForQuote is
            ' needed here.
            NewRow = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsupdesc'")
            ' If no row matches, nMaxChar keeps its default of 0, which falls inside the widening
            ' range, so the ALTER is still sent.
            If NewRow.Length > 0 Then
                ' CInt fails on DBNull, for example on a non-character column with no length; the
                ' catch then makes the method return False without altering anything.
                nMaxChar = CInt(NewRow(0)("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' The flag is true only when the length lies in 0 to 99: a length of 50 triggers the
            ' ALTER, while 100, 255 or any negative value skip it.
            bDB_Exists = nMaxChar >= 0 AndAlso nMaxChar < 100

            If bDB_Exists = True Then
                ' The two statements set the same size of 100 and differ only in the column type
                ' syntax chosen by g_nDatabaseType.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLI001] ALTER COLUMN [Artsupdesc] TEXT(100);"
                Else
                    sSQL = "ALTER TABLE [MLI001] ALTER COLUMN [Artsupdesc] [nvarchar](100);"
                End If

                ' Runs through BLLDF rather than BLLDFMDM; an exception from the statement skips
                ' the line that sets bResult, so the method returns False.
                Call BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached either after the ALTER succeeds or when no change was needed, so True means
            ' the column no longer needs this change, not that a change was made.
            bResult = True

        Catch ex As Exception

        End Try

        Return bResult

    End Function
End Class
