' Converts date text into a requested format, checks for an all-zero year, reads label text
' through an INIManager, and translates between record field names such as Adrnum or Adrdate1,
' numeric codes, grid column positions and field-type categories. The constructor points the
' shared INIManager at the file path returned by GetWindowsMivelorIni, and both label lookups then
' read through it. Get_DocLabel builds its key from the number set through CompanyNr, and
' GetFrmDetailsLabels passes the value set through SetFormLangFile, so those properties should be
' assigned before the lookups run. The name and number tables are independent Select Case blocks:
' GetAdrsFieldName1 and GetAdrsFieldName2 are inverses offset by one, while GetAdrsColumn uses its
' own order and has extra entries. Every public method catches its own exceptions and returns an
' empty string, zero, True or a default category instead of raising.
Option Strict Off
Option Explicit On

Imports mivelor
Imports vallaTro
Imports melraNo
Imports fenmeTia
Imports calsaVel
Imports ixleNia

Imports quanoNex.Common

''' <summary>
''' Keeps two write-only settings, a company number and a form language value, that only the label
''' lookups below read; until set they hold 0 and Nothing.
''' </summary>
Public Class CRMDataFunctions
    Inherits CRMAdrsFilters
    'Local variable for DBType(MSDE2000/SQLServer/Access2000)
    Private c_nDB As Short
    ''' <summary>
    ''' Created in the constructor; it stays Nothing if the Messages constructor throws, because
    ''' that exception is swallowed.
    ''' </summary>
    Private c_Mess As calsaVel.Messages = Nothing
    ''' <summary>
    ''' Shared by Get_DocLabel and GetFrmDetailsLabels, which both read through it; its INIFilename
    ''' is assigned in the constructor, so those reads depend on that step having run.
    ''' </summary>
    Private c_INI As New fenmeTia.INIManager
    Private F As New fenmeTia.Formats

    ''' <summary>
    ''' Stays 0 until CompanyNr is assigned, so Get_DocLabel then builds keys such as 0L5 for X = 5.
    ''' </summary>
    Private g_lCompanyNr As Short
    ''' <summary>
    ''' Stays Nothing until SetFormLangFile is assigned; GetFrmDetailsLabels passes it unchanged as
    ''' the third argument of its read.
    ''' </summary>
    Private g_sFrmLngFile As String

    Private globalConst As CRMGlobalConstants


    ''' <summary>
    ''' Sets only the key prefix used by Get_DocLabel; it has no getter, so the value cannot be read
    ''' back from outside.
    ''' </summary>
    Public WriteOnly Property CompanyNr() As Short
        Set(ByVal Value As Short)
            g_lCompanyNr = Value
        End Set
    End Property
    ''' <summary>
    ''' Supplies the value that GetFrmDetailsLabels hands to ReadProfileString; set it before
    ''' calling that method.
    ''' </summary>
    Public WriteOnly Property SetFormLangFile() As String
        Set(ByVal Value As String)
            g_sFrmLngFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the message object from the two language arguments, then sets the INI file path;
    ''' nDatabaseType is accepted but not stored in any field here.
    ''' </summary>
    Sub New(ByVal bLangFileOK As Boolean, ByVal sMessLngFile As String, ByVal nDatabaseType As Short)
        Try
            ' Runs first, so if it throws, the following line is skipped and c_INI is left without
            ' a file name.
            c_Mess = New calsaVel.Messages(bLangFileOK, sMessLngFile)
            ' Every later INI read in this class goes through this filename, so it must be set
            ' here, before any label lookup is made.
            c_INI.INIFilename = c_INI.GetWindowsMivelorIni
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Parses sDate by fixed character positions, rebuilds a date with DateSerial and formats it
    ''' with sDateformat; any failure along the way yields an empty string.
    ''' </summary>
    Public Function GetDateFormat(ByVal sDate As String, ByVal sDateformat As String) As String
        Dim nFoundIndex As Integer
        Dim sDateDay As String = String.Empty
        Dim sDateMonth As String = String.Empty
        Dim sDateYear As String = String.Empty
        Dim sUserDateFormat As String = String.Empty
        Dim sRetDate As String = String.Empty
        Dim sPoint As String = String.Empty
        Dim sSlash As String = String.Empty

        Try
            ' A dot marks day.month.year input: characters 1-2 are the day, 4-5 the month, and
            ' everything from position 7 to the end is the year. So day and month must be two
            ' digits, and trailing text such as a time ends up in the year slice, where CInt
            ' rejects it.
            nFoundIndex = InStr(sDate, ".")

            If Not nFoundIndex = 0 Then
                sDateDay = Mid(sDate, 1, 2)
                sDateMonth = Mid(sDate, 4, 2)
                sDateYear = Mid(sDate, 7)
            End If

            ' Checked after the dot case, so input with both a dot and a slash is finally parsed
            ' month/day/year: characters 1-2 become the month and 4-5 the day.
            nFoundIndex = InStr(sDate, "/")

            If Not nFoundIndex = 0 Then
                sDateMonth = Mid(sDate, 1, 2)
                sDateDay = Mid(sDate, 4, 2)
                sDateYear = Mid(sDate, 7)
            End If

            ' Always builds a date from year, month and day before applying sDateformat. With
            ' neither separator all parts stay empty, the conversion raises and "" is returned.
            sRetDate = Format(DateSerial(CInt(sDateYear), CInt(sDateMonth), CInt(sDateDay)), sDateformat)

        Catch ex As Exception

        End Try

        ' Holds the formatted date, or the empty string when parsing, conversion or formatting
        ' raised inside the Try.
        Return sRetDate

    End Function
    ''' <summary>
    ''' Returns False only when the year part sits at the end of sDate at the position of the first
    ''' Y in sDateformat and reads exactly 0000; every other case, including errors, returns True.
    ''' </summary>
    Public Function CheckYear(ByVal sDate As String, ByVal sDateformat As String) As Boolean
        Dim sMid As String
        Dim nFoundIndex As Short
        Dim nDateLen As Short

        Try
            ' InStr is 1-based and returns 0 when no Y is present; with format DD.MM.YYYY the Y is
            ' found at 7.
            nFoundIndex = InStr(sDateformat, "Y")

            nDateLen = Len(sDate)

            ' The year is treated as the last four characters: for DD.MM.YYYY, sDate must be 10
            ' long (7 + 3). With no Y in the format, the 0 from InStr makes the target length 3,
            ' and Mid with a start of 0 throws; the catch then leads to True.
            If nDateLen = nFoundIndex + 3 Then
                ' Leaving here skips the assignment below, so the Boolean result keeps its default
                ' of False.
                If Mid(sDate, nFoundIndex) = "0000" Then
                    Exit Function
                End If
            End If

        Catch ex As Exception
        End Try

        ' Reached for any date that is not flagged above and after any swallowed exception, so
        ' callers get True in both cases.
        CheckYear = True

    End Function
    ''' <summary>
    ''' Looks up a label for position X, first under a company-specific key in sSection1, then under
    ''' a generic key in sSection2, and returns the trimmed text or an empty string.
    ''' </summary>
    Public Function Get_DocLabel(ByVal X As Short, ByVal sSection1 As String, ByVal sSection2 As String, _
                                    ByVal sLngFilename As String) As String

        Dim sCompanyNr As String
        Dim sTmp As String = ""
        Dim sLabel As String
        Dim sFilename As String

        'Getting company number
        'Building key, depending on paramster, use colheader or not
        Try
            ' The company number is stored as a Short, so this yields digits such as 2; before
            ' CompanyNr is set it gives 0.
            sCompanyNr = Trim(CStr(g_lCompanyNr))
            ' The empty format string gives the plain number, so company 2 and X = 5 produce the
            ' key 2L5.
            sLabel = sCompanyNr & "L" & Format(X, "")
            ' The empty third argument here differs from the fallback read below, which passes
            ' sLngFilename in that position.
            sFilename = c_INI.ReadProfileString(sSection1, sLabel, "")

            ' Only a non-empty company-specific value stops the fallback; a value of spaces passes
            ' this test and is returned trimmed to empty.
            If sFilename.Length > 0 Then
                sTmp = Trim(sFilename)
            Else
                ' The fallback drops the company prefix, so X = 5 reads key L5 and every company
                ' shares it.
                sLabel = "L" & Format(X, "")
                ' sLngFilename is passed as the third argument only on this second read.
                sFilename = c_INI.ReadProfileString(sSection2, sLabel, sLngFilename)
                If sFilename.Length > 0 Then
                    sTmp = Trim(sFilename)
                End If
            End If
        Catch
        End Try

        ' Empty when neither read produced text or when a read raised.
        Return sTmp
    End Function

    ''' <summary>
    ''' Reads one label for a details form: sfrmWhat selects the INI section and sWhat is the key;
    ''' the result is the text read, or an empty string.
    ''' </summary>
    Public Function GetFrmDetailsLabels(ByVal sfrmWhat As Short, ByVal sWhat As String) As String

        Dim sLabels As String = String.Empty
        Dim Key As String = String.Empty
        Dim sLabel As String
        Dim sTmp As String

        Try

            ' Only 0 and 1 are mapped to section names; any other value leaves Key as the empty
            ' string it was initialised to.
            If sfrmWhat = 0 Then
                Key = "frmAdrsDetails"
            ElseIf sfrmWhat = 1 Then
                Key = "frmConDetails"
            End If

            sTmp = (Format(sWhat, ""))
            ' g_sFrmLngFile comes from SetFormLangFile and is Nothing if that property was never
            ' assigned.
            sLabel = c_INI.ReadProfileString(Key, sTmp, g_sFrmLngFile)

            ' If the read returned Nothing, this call raises inside the Try and the method returns
            ' the empty string.
            If sLabel.ToString().Length > 0 Then
                sLabels = sLabel
            End If

        Catch

        End Try

        ' Empty unless a non-empty label was read without error.
        Return sLabels

    End Function
    ''' <summary>
    ''' Maps a field name to a 1-based code that is one higher than the index GetAdrsFieldName1 uses
    ''' for the same name, e.g. Adrname gives 4 here and sits at 3 there. A name not listed leaves
    ''' the function without a Return, so the Short default 0 comes back; since matched codes start
    ''' at 1, 0 always means no match.
    ''' </summary>
    Public Function GetAdrsFieldName2(ByVal sOrigName As String) As Short

        Try
            ' Select Case compares the whole string exactly, so the name must match a case label
            ' character for character, including the space in Date Entered.
            Select Case sOrigName
                Case "Adrnum"
                    ' Codes run without gaps from 1 to 121, then jump to 125; the order follows
                    ' GetAdrsFieldName1 plus one.
                    Return 1
                Case "Adrtitle"
                    Return 2
                Case "Adrshon"
                    Return 3
                Case "Adrname"
                    Return 4
                Case "Adraddr1"
                    Return 5
                Case "Adraddr2"
                    Return 6
                Case "Adraddr3"
                    Return 7
                Case "Adraddr4"
                    Return 8
                Case "Adrzipc"
                    Return 9
                Case "Adrplace"
                    Return 10
                Case "Adrcount"
                    Return 11
                Case "Adrphone"
                    Return 12
                Case "AdrFax"
                    Return 13
                Case "Adrtelex"
                    Return 14
                Case "Adrcellu"
                    Return 15
                Case "Adrpager"
                    Return 16
                Case "Adrlang"
                    Return 17
                Case "Adrmemo"
                    Return 18
                Case "Adrcomm1"
                    Return 19
                Case "Adrcomm2"
                    Return 20
                Case "Adrcomm3"
                    Return 21
                Case "Adrcomm4"
                    Return 22
                Case "Adrcomm5"
                    Return 23
                Case "Adrcomm6"
                    Return 24
                Case "Adrcomm7"
                    Return 25
                Case "Adrcomm8"
                    Return 26
                Case "Adrcomm9"
                    Return 27
                Case "Adrcomm10"
                    Return 28
                Case "Adrgraphics"
                    Return 29
                Case "Adrnum2"
                    Return 30
                Case "Adrarea"
                    Return 31
                Case "Adrlettg"
                    Return 32
                Case "Adrdate1"
                    Return 33
                Case "Adrdate2"
                    Return 34
                Case "Adrdate3"
                    Return 35
                Case "Adrdate4"
                    Return 36
                Case "Adrdate5"
                    Return 37
                Case "Adrdate6"
                    Return 38
                Case "Adrdate7"
                    Return 39
                Case "Adrdate8"
                    Return 40
                Case "Adrdate9"
                    Return 41
                Case "Adrdate10"
                    Return 42
                Case "Adrdate11"
                    Return 43
                Case "Adrdate12"
                    Return 44
                Case "Adrdate13"
                    Return 45
                Case "Adrdate14"
                    Return 46
                Case "Adrdate15"
                    Return 47
                Case "Adrdate16"
                    Return 48
                Case "Adrnumfield1"
                    Return 49
                Case "Adrnumfield2"
                    Return 50
                Case "Adrnumfield3"
                    Return 51
                Case "Adrnumfield4"
                    Return 52
                Case "Adrnumfield5"
                    Return 53
                Case "Adrnumfield6"
                    Return 54
                Case "Adrnumfield7"
                    Return 55
                Case "Adrnumfield8"
                    Return 56
                Case "Adrcheck1"
                    Return 57
                Case "Adrcheck2"
                    Return 58
                Case "Adrcheck3"
                    Return 59
                Case "Adrcheck4"
                    Return 60
                Case "Adrcheck5"
                    Return 61
                Case "Adrcheck6"
                    Return 62
                Case "Adrcheck7"
                    Return 63
                Case "Adrcheck8"
                    Return 64
                Case "Adrcheck9"
                    Return 65
                Case "Adrcheck10"
                    Return 66
                Case "Adrpagecall"
                    Return 67
                Case "Adrpagecall2"
                    Return 68
                Case "Adremail"
                    Return 69
                Case "Adrwebsite"
                    Return 70
                ' These two names contain spaces, unlike the other field names, and must be passed
                ' exactly as written.
                Case "Date Entered"
                    Return 71
                Case "Date Updated"
                    Return 72
                Case "Adrcomm11"
                    Return 73
                Case "Adrcomm12"
                    Return 74
                Case "Adrcomm13"
                    Return 75
                Case "Adrcomm14"
                    Return 76
                Case "Adrcomm15"
                    Return 77
                Case "Adrcomm16"
                    Return 78
                Case "Adrcomm17"
                    Return 79
                Case "Adrcomm18"
                    Return 80
                Case "Adrcomm19"
                    Return 81
                Case "Adrcomm20"
                    Return 82
                Case "Adrcomm21"
                    Return 83
                Case "Adrcomm22"
                    Return 84
                Case "Adrcomm23"
                    Return 85
                Case "Adrcomm24"
                    Return 86
                Case "Adrcomm25"
                    Return 87
                Case "Adrcomm26"
                    Return 88
                Case "Adrcomm27"
                    Return 89
                Case "Adrcomm28"
                    Return 90
                Case "Adrcomm29"
                    Return 91
                Case "Adrcomm30"
                    Return 92
                Case "Adrdate17"
                    Return 93
                Case "Adrdate18"
                    Return 94
                Case "Adrdate19"
                    Return 95
                Case "Adrdate20"
                    Return 96
                Case "Adrdate21"
                    Return 97
                Case "Adrdate22"
                    Return 98
                Case "Adrdate23"
                    Return 99
                Case "Adrdate24"
                    Return 100
                Case "Adrdate25"
                    Return 101
                Case "Adrdate26"
                    Return 102
                Case "Adrdate27"
                    Return 103
                Case "Adrdate28"
                    Return 104
                Case "Adrdate29"
                    Return 105
                Case "Adrdate30"
                    Return 106
                Case "Adrcheck11"
                    Return 107
                Case "Adrcheck12"
                    Return 108
                Case "Adrcheck13"
                    Return 109
                Case "Adrcheck14"
                    Return 110
                Case "Adrcheck15"
                    Return 111
                Case "Adrnumfield9"
                    Return 112
                Case "Adrnumfield10"
                    Return 113
                Case "Adrnumfield11"
                    Return 114
                Case "Adrnumfield12"
                    Return 115
                Case "Adrnumfield13"
                    Return 116
                Case "Adrnumfield14"
                    Return 117
                Case "Adrnumfield15"
                    Return 118
                ' Only the AdrInactive spelling is matched here, while GetFieldType also accepts
                ' Adrinactive.
                Case "AdrInactive"
                    Return 119
                Case "Adrmemo2"
                    Return 120
                Case "Adrmemo3"
                    Return 121
                ' Codes 122 to 124 are not assigned; the last three names take 125 to 127 so they
                ' stay one above their GetAdrsFieldName1 indexes 124 to 126.
                Case "Adrphone1"
                    Return 125
                Case "Adrphone2"
                    Return 126
                Case "Adrbranch"
                    Return 127
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Maps a 0-based index to a field name, the reverse of GetAdrsFieldName2 minus one, e.g. 3
    ''' gives Adrname, which that method maps to 4. Indexes outside the listed cases, including 121
    ''' to 123 and negatives, return the empty string.
    ''' </summary>
    Public Function GetAdrsFieldName1(ByVal nWhat As Short) As String
        Dim sLabel As String = String.Empty

        Try
            ' Each case only assigns sLabel, and the single Return at the end delivers it, so an
            ' unlisted index keeps the initial empty string.
            Select Case nWhat
                Case 0
                    sLabel = "Adrnum"
                Case 1
                    sLabel = "Adrtitle"
                Case 2
                    sLabel = "Adrshon"
                Case 3
                    sLabel = "Adrname"
                Case 4
                    sLabel = "Adraddr1"
                Case 5
                    sLabel = "Adraddr2"
                Case 6
                    sLabel = "Adraddr3"
                Case 7
                    sLabel = "Adraddr4"
                Case 8
                    sLabel = "Adrzipc"
                Case 9
                    sLabel = "Adrplace"
                Case 10
                    sLabel = "Adrcount"
                Case 11
                    sLabel = "Adrphone"
                Case 12
                    sLabel = "AdrFax"
                Case 13
                    sLabel = "Adrtelex"
                Case 14
                    sLabel = "Adrcellu"
                Case 15
                    sLabel = "Adrpager"
                Case 16
                    sLabel = "Adrlang"
                Case 17
                    sLabel = "Adrmemo"
                Case 18
                    sLabel = "Adrcomm1"
                Case 19
                    sLabel = "Adrcomm2"
                Case 20
                    sLabel = "Adrcomm3"
                Case 21
                    sLabel = "Adrcomm4"
                Case 22
                    sLabel = "Adrcomm5"
                Case 23
                    sLabel = "Adrcomm6"
                Case 24
                    sLabel = "Adrcomm7"
                Case 25
                    sLabel = "Adrcomm8"
                Case 26
                    sLabel = "Adrcomm9"
                Case 27
                    sLabel = "Adrcomm10"
                Case 28
                    sLabel = "Adrgraphics"
                Case 29
                    sLabel = "Adrnum2"
                Case 30
                    sLabel = "Adrarea"
                Case 31
                    sLabel = "Adrlettg"
                Case 32
                    sLabel = "Adrdate1"
                Case 33
                    sLabel = "Adrdate2"
                Case 34
                    sLabel = "Adrdate3"
                Case 35
                    sLabel = "Adrdate4"
                Case 36
                    sLabel = "Adrdate5"
                Case 37
                    sLabel = "Adrdate6"
                Case 38
                    sLabel = "Adrdate7"
                Case 39
                    sLabel = "Adrdate8"
                Case 40
                    sLabel = "Adrdate9"
                Case 41
                    sLabel = "Adrdate10"
                Case 42
                    sLabel = "Adrdate11"
                Case 43
                    sLabel = "Adrdate12"
                Case 44
                    sLabel = "Adrdate13"
                Case 45
                    sLabel = "Adrdate14"
                Case 46
                    sLabel = "Adrdate15"
                Case 47
                    sLabel = "Adrdate16"
                Case 48
                    sLabel = "Adrnumfield1"
                Case 49
                    sLabel = "Adrnumfield2"
                Case 50
                    sLabel = "Adrnumfield3"
                Case 51
                    sLabel = "Adrnumfield4"
                Case 52
                    sLabel = "Adrnumfield5"
                Case 53
                    sLabel = "Adrnumfield6"
                Case 54
                    sLabel = "Adrnumfield7"
                Case 55
                    sLabel = "Adrnumfield8"
                Case 56
                    sLabel = "Adrcheck1"
                Case 57
                    sLabel = "Adrcheck2"
                Case 58
                    sLabel = "Adrcheck3"
                Case 59
                    sLabel = "Adrcheck4"
                Case 60
                    sLabel = "Adrcheck5"
                Case 61
                    sLabel = "Adrcheck6"
                Case 62
                    sLabel = "Adrcheck7"
                Case 63
                    sLabel = "Adrcheck8"
                Case 64
                    sLabel = "Adrcheck9"
                Case 65
                    sLabel = "Adrcheck10"
                Case 66
                    sLabel = "Adrpagecall"
                Case 67
                    sLabel = "Adrpagecall2"
                Case 68
                    sLabel = "Adremail"
                Case 69
                    sLabel = "Adrwebsite"
                ' These indexes give Date Entered and Date Updated, names with spaces that
                ' GetAdrsColumn also recognises, though at positions 70 and 72.
                Case 70
                    sLabel = "Date Entered"
                Case 71
                    sLabel = "Date Updated"
                Case 72
                    sLabel = "Adrcomm11"
                Case 73
                    sLabel = "Adrcomm12"
                Case 74
                    sLabel = "Adrcomm13"
                Case 75
                    sLabel = "Adrcomm14"
                Case 76
                    sLabel = "Adrcomm15"
                Case 77
                    sLabel = "Adrcomm16"
                Case 78
                    sLabel = "Adrcomm17"
                Case 79
                    sLabel = "Adrcomm18"
                Case 80
                    sLabel = "Adrcomm19"
                Case 81
                    sLabel = "Adrcomm20"
                Case 82
                    sLabel = "Adrcomm21"
                Case 83
                    sLabel = "Adrcomm22"
                Case 84
                    sLabel = "Adrcomm23"
                Case 85
                    sLabel = "Adrcomm24"
                Case 86
                    sLabel = "Adrcomm25"
                Case 87
                    sLabel = "Adrcomm26"
                Case 88
                    sLabel = "Adrcomm27"
                Case 89
                    sLabel = "Adrcomm28"
                Case 90
                    sLabel = "Adrcomm29"
                Case 91
                    sLabel = "Adrcomm30"
                Case 92
                    sLabel = "Adrdate17"
                Case 93
                    sLabel = "Adrdate18"
                Case 94
                    sLabel = "Adrdate19"
                Case 95
                    sLabel = "Adrdate20"
                Case 96
                    sLabel = "Adrdate21"
                Case 97
                    sLabel = "Adrdate22"
                Case 98
                    sLabel = "Adrdate23"
                Case 99
                    sLabel = "Adrdate24"
                Case 100
                    sLabel = "Adrdate25"
                Case 101
                    sLabel = "Adrdate26"
                Case 102
                    sLabel = "Adrdate27"
                Case 103
                    sLabel = "Adrdate28"
                Case 104
                    sLabel = "Adrdate29"
                Case 105
                    sLabel = "Adrdate30"
                Case 106
                    sLabel = "Adrcheck11"
                Case 107
                    sLabel = "Adrcheck12"
                Case 108
                    sLabel = "Adrcheck13"
                Case 109
                    sLabel = "Adrcheck14"
                Case 110
                    sLabel = "Adrcheck15"
                Case 111
                    sLabel = "Adrnumfield9"
                Case 112
                    sLabel = "Adrnumfield10"
                Case 113
                    sLabel = "Adrnumfield11"
                Case 114
                    sLabel = "Adrnumfield12"
                Case 115
                    sLabel = "Adrnumfield13"
                Case 116
                    sLabel = "Adrnumfield14"
                Case 117
                    sLabel = "Adrnumfield15"
                Case 118
                    sLabel = "AdrInactive"
                Case 119
                    sLabel = "Adrmemo2"
                Case 120
                    sLabel = "Adrmemo3"
                ' Indexes jump from 120 to 124 here; 121 to 123 have no name and return empty.
                Case 124
                    sLabel = "Adrphone1"
                Case 125
                    sLabel = "Adrphone2"
                Case 126
                    sLabel = "Adrbranch"
            End Select
        Catch ex As Exception

        End Try

        ' Either a name from the table or the empty initial value.
        Return sLabel
    End Function


    ''' <summary>
    ''' Maps a field name to a 0-based column position using its own order, which differs from the
    ''' two field-name tables. A name not listed returns the Short default 0, the same value as
    ''' Adrnum, so a result of 0 alone does not show whether the name matched.
    ''' </summary>
    Public Function GetAdrsColumn(ByVal sOrigName As String) As Short

        Try
            Select Case sOrigName
                ' Column 0 belongs to Adrnum; an unmatched name also returns 0 because the
                ' function then ends without a Return.
                Case "Adrnum"
                    Return 0
                Case "Adrtitle"
                    Return 1
                Case "Adrshon"
                    Return 2
                Case "Adrname"
                    Return 3
                Case "Adraddr1"
                    Return 4
                Case "Adraddr2"
                    Return 5
                Case "Adraddr3"
                    Return 6
                Case "Adraddr4"
                    Return 7
                Case "Adrzipc"
                    Return 8
                Case "Adrplace"
                    Return 9
                Case "Adrcount"
                    Return 10
                Case "Adrphone"
                    Return 11
                Case "AdrFax"
                    Return 12
                Case "Adrtelex"
                    Return 13
                ' Adremail and Adrwebsite come right after Adrtelex in this order, so from here on
                ' the positions differ from GetAdrsFieldName1, where those names sit at 68 and 69.
                Case "Adremail"
                    Return 14
                Case "Adrwebsite"
                    Return 15
                Case "Adrcellu"
                    Return 16
                Case "Adrpager"
                    Return 17
                Case "Adrlang"
                    Return 18
                Case "Adrmemo"
                    Return 19
                Case "Adrcomm1"
                    Return 20
                Case "Adrcomm2"
                    Return 21
                Case "Adrcomm3"
                    Return 22
                Case "Adrcomm4"
                    Return 23
                Case "Adrcomm5"
                    Return 24
                Case "Adrcomm6"
                    Return 25
                Case "Adrcomm7"
                    Return 26
                Case "Adrcomm8"
                    Return 27
                Case "Adrcomm9"
                    Return 28
                Case "Adrcomm10"
                    Return 29
                Case "Adrgraphics"
                    Return 30
                Case "Adrnum2"
                    Return 31
                Case "Adrarea"
                    Return 32
                Case "Adrlettg"
                    Return 33
                Case "Adrdate1"
                    Return 34
                Case "Adrdate2"
                    Return 35
                Case "Adrdate3"
                    Return 36
                Case "Adrdate4"
                    Return 37
                Case "Adrdate5"
                    Return 38
                Case "Adrdate6"
                    Return 39
                Case "Adrdate7"
                    Return 40
                Case "Adrdate8"
                    Return 41
                Case "Adrdate9"
                    Return 42
                Case "Adrdate10"
                    Return 43
                Case "Adrdate11"
                    Return 44
                Case "Adrdate12"
                    Return 45
                Case "Adrdate13"
                    Return 46
                Case "Adrdate14"
                    Return 47
                Case "Adrdate15"
                    Return 48
                Case "Adrdate16"
                    Return 49
                Case "Adrnumfield1"
                    Return 50
                Case "Adrnumfield2"
                    Return 51
                Case "Adrnumfield3"
                    Return 52
                Case "Adrnumfield4"
                    Return 53
                Case "Adrnumfield5"
                    Return 54
                Case "Adrnumfield6"
                    Return 55
                Case "Adrnumfield7"
                    Return 56
                Case "Adrnumfield8"
                    Return 57
                Case "Adrcheck1"
                    Return 58
                Case "Adrcheck2"
                    Return 59
                Case "Adrcheck3"
                    Return 60
                Case "Adrcheck4"
                    Return 61
                Case "Adrcheck5"
                    Return 62
                Case "Adrcheck6"
                    Return 63
                Case "Adrcheck7"
                    Return 64
                Case "Adrcheck8"
                    Return 65
                Case "Adrcheck9"
                    Return 66
                Case "Adrcheck10"
                    Return 67
                Case "Adrpagecall"
                    Return 68
                Case "Adrpagecall2"
                    Return 69
                ' From this case through Diseases the table holds names absent from both
                ' field-name tables, including Entered By, Updated By and EntryID, filling
                ' positions 70 to 78.
                Case "Date Entered"
                    Return 70
                Case "Entered By"
                    Return 71
                Case "Date Updated"
                    Return 72
                Case "Updated By"
                    Return 73
                Case "EntryID"
                    Return 74
                Case "Bonus"
                    Return 75
                Case "Financial"
                    Return 76
                Case "Qualification"
                    Return 77
                Case "Diseases"
                    Return 78

                ' The second block of comment fields continues at 79 after the extra columns;
                ' inserting a name above this point would shift every later position.
                Case "Adrcomm11"
                    Return 79
                Case "Adrcomm12"
                    Return 80
                Case "Adrcomm13"
                    Return 81
                Case "Adrcomm14"
                    Return 82
                Case "Adrcomm15"
                    Return 83
                Case "Adrcomm16"
                    Return 84
                Case "Adrcomm17"
                    Return 85
                Case "Adrcomm18"
                    Return 86
                Case "Adrcomm19"
                    Return 87
                Case "Adrcomm20"
                    Return 88
                Case "Adrcomm21"
                    Return 89
                Case "Adrcomm22"
                    Return 90
                Case "Adrcomm23"
                    Return 91
                Case "Adrcomm24"
                    Return 92
                Case "Adrcomm25"
                    Return 93
                Case "Adrcomm26"
                    Return 94
                Case "Adrcomm27"
                    Return 95
                Case "Adrcomm28"
                    Return 96
                Case "Adrcomm29"
                    Return 97
                Case "Adrcomm30"
                    Return 98
                Case "Adrdate17"
                    Return 99
                Case "Adrdate18"
                    Return 100
                Case "Adrdate19"
                    Return 101
                Case "Adrdate20"
                    Return 102
                Case "Adrdate21"
                    Return 103
                Case "Adrdate22"
                    Return 104
                Case "Adrdate23"
                    Return 105
                Case "Adrdate24"
                    Return 106
                Case "Adrdate25"
                    Return 107
                Case "Adrdate26"
                    Return 108
                Case "Adrdate27"
                    Return 109
                Case "Adrdate28"
                    Return 110
                Case "Adrdate29"
                    Return 111
                Case "Adrdate30"
                    Return 112
                ' In this order the numeric fields 9 to 15 come before checks 11 to 15, the
                ' reverse of the field-name tables.
                Case "Adrnumfield9"
                    Return 113
                Case "Adrnumfield10"
                    Return 114
                Case "Adrnumfield11"
                    Return 115
                Case "Adrnumfield12"
                    Return 116
                Case "Adrnumfield13"
                    Return 117
                Case "Adrnumfield14"
                    Return 118
                Case "Adrnumfield15"
                    Return 119
                Case "Adrcheck11"
                    Return 120
                Case "Adrcheck12"
                    Return 121
                Case "Adrcheck13"
                    Return 122
                Case "Adrcheck14"
                    Return 123
                Case "Adrcheck15"
                    Return 124
                ' Adrpicpath appears only in this table; Adrmemo2, Adrmemo3, Adrphone1, Adrphone2
                ' and Adrbranch are absent, so those names return 0.
                Case "Adrpicpath"
                    Return 125
                Case "AdrInactive"
                    Return 126
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Sorts a field name into a category number: 0, 2, 3, 4 and 5 for the listed groups and 1 for
    ''' every other name, including unknown ones and Nothing.
    ''' </summary>
    Public Function GetFieldType(ByVal sFieldname As String) As Short
        ' Starts at 1 so that even an exception before the Select leaves the catch-all category as
        ' the result.
        Dim nFieldType As Short = 1

        Try
            Select Case sFieldname
                ' Names in this list give 0; it includes Financial, Qualification and Diseases,
                ' which appear in GetAdrsColumn but not in the field-name tables.
                Case "Adrnum", "Adrpagecall", "Adrpagecall2", "Financial", "Qualification", "Diseases", _
                     "Adrnumfield1", "Adrnumfield2", "Adrnumfield3", "Adrnumfield4", "Adrnumfield5", _
                     "Adrnumfield6", "Adrnumfield7", "Adrnumfield8", "Adrnumfield9", "Adrnumfield10", _
                     "Adrnumfield11", "Adrnumfield12", "Adrnumfield13", "Adrnumfield14", "Adrnumfield15"
                    nFieldType = 0
                ' All thirty Adrdate names plus the two names with spaces give 2.
                Case "Adrdate1", "Adrdate2", "Adrdate3", "Adrdate4", "Adrdate5", "Adrdate6", "Adrdate7", _
                     "Adrdate8", "Adrdate9", "Adrdate10", "Adrdate11", "Adrdate12", "Adrdate13", "Adrdate14", _
                     "Adrdate15", "Adrdate16", "Adrdate17", "Adrdate18", "Adrdate19", "Adrdate20", "Adrdate21", _
                     "Adrdate22", "Adrdate23", "Adrdate24", "Adrdate25", "Adrdate26", "Adrdate27", "Adrdate28", _
                     "Adrdate29", "Adrdate30", "Date Entered", "Date Updated"
                    nFieldType = 2
                ' The inactive flag is listed in two spellings, so both Adrinactive and
                ' AdrInactive give 3 alongside the fifteen check fields.
                Case "Adrcheck1", "Adrcheck2", "Adrcheck3", "Adrcheck4", "Adrcheck5", "Adrcheck6", "Adrcheck7", _
                     "Adrcheck8", "Adrcheck9", "Adrcheck10", "Adrcheck11", "Adrcheck12", "Adrcheck13", _
                     "Adrcheck14", "Adrcheck15", "Adrinactive", "AdrInactive"
                    nFieldType = 3
                ' These names give 4; none of them occur in the name or column tables of this
                ' class.
                Case "Cusdeladnum", "Cuscorradnum", "Cusabc", "Cusbranch", "Artgroup", "Orhbranch", "Orhsales"
                    nFieldType = 4
                ' Turnover0 through Turnover4 give 5; other suffixes such as Turnover5 fall to the
                ' default 1.
                Case "Turnover0", "Turnover1", "Turnover2", "Turnover3", "Turnover4"
                    nFieldType = 5
                Case Else
                    nFieldType = 1
            End Select

        Catch ex As Exception

        End Try

        ' Either the category chosen above or 1 when no case matched.
        Return nFieldType
    End Function


End Class
