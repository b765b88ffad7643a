''' <summary>
''' Calendar helpers for week numbers and for checking and formatting dates by locale. The work-week
''' functions anchor each year at GetFirstMonday, the Monday of the week that holds 4 January. They
''' count whole weeks from that anchor and roll the year forward or back near the year's edges.
''' ReturnFirstDayOfYear instead follows the system locale's first-week rule and first weekday, read
''' through GetLocaleInfo, and feeds ReturnDateOfWW and GetMondayOfWW. The remaining functions
''' check, complete or format date strings using the date format, separator and year format from
''' c_iniVars. Exceptions are caught inside each function, and whatever value had been reached is
''' returned.
''' </summary>
Public Class DateFunctions
    Dim c_iniVars As New fenmeTia.InitVars
    Dim F As New fenmeTia.Formats

    ''' <summary>
    ''' Win32 LCTYPE codes for the first day of the week and for the first-week-of-year rule, plus
    ''' the user-default locale ID. LOCALE_USER_DEFAULT (1024) is also used as the buffer length
    ''' passed to GetLocaleInfo.
    ''' </summary>
    Private Const LOCALE_IFIRSTDAYOFWEEK = &H100C
    Private Const LOCALE_IFIRSTWEEKOFYEAR = &H100D
    Private Const LOCALE_USER_DEFAULT = &H400

    Private Declare Function GetSystemDefaultLCID Lib "kernel32" (
        ) As Integer
    ''' <summary>
    ''' ANSI form of GetLocaleInfo: it writes into the preallocated lpLCData string and returns the
    ''' character count including the terminating null, or 0 when it fails.
    ''' </summary>
    Private Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (
        ByVal Locale As Integer,
        ByVal LCType As Integer,
        ByVal lpLCData As String,
        ByVal cchData As Integer) As Integer

    ''' <summary>
    ''' Returns a "YYWW" work-week code: two-digit work year followed by two-digit week, both
    ''' counted from GetFirstMonday anchors.
    ''' </summary>
    Function GetWorkWeek1(ByVal dtWhat As Date) As String

        Dim nResult As Integer
        Dim nCounter As Integer
        Dim nRight As Integer

        Dim nYear As Integer
        Dim dtDate As Date
        Dim nDifDays As Double

        Dim nWorkWeek As Integer
        Dim nWorkYear As Integer

        Try

            nYear = Year(dtWhat)
            ' A date on or after next year's first Monday already belongs to week 1 of next year.
            ' When the next 4 January is a Sunday, that Monday is 29 December, so 29–31 December
            ' give week 01.
            dtDate = GetFirstMonday(nYear + 1)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            If nDifDays >= 0 Then
                nYear = nYear + 1
                nWorkWeek = 1

                nWorkYear = nYear

                Exit Try
            End If

            dtDate = GetFirstMonday(nYear)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            ' Dates before this year's first Monday fall into the last week of the previous year,
            ' so the anchor moves back one year.
            If nDifDays < 0 Then
                nYear = nYear - 1
                dtDate = GetFirstMonday(nYear)
            End If

            ' Whole days since the anchor Monday, integer-divided by 7, plus 1; the week arguments
            ' do not affect a day count. An anchor 368 days earlier gives 368 \ 7 = 52, so week
            ' 53.
            nResult = DateDiff("d", dtDate, dtWhat, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 7 + 1

            nWorkWeek = nResult

            nWorkYear = nYear

        Catch ex As Exception

        End Try

        ' Work year 2020 with week 53 gives "2053".
        Return Microsoft.VisualBasic.Right(Format(nWorkYear, "00"), 2) & Format(nWorkWeek, "00")

    End Function

    ''' <summary>
    ''' Same calculation as GetWorkWeek1, but only the two-digit week is returned, so a
    ''' late-December date that falls in next year's week 1 returns "01".
    ''' </summary>
    Function GetWorkWeek(ByVal dtWhat As Date) As String

        Dim nResult As Integer
        Dim nCounter As Integer
        Dim nRight As Integer

        Dim nYear As Integer
        Dim dtDate As Date
        Dim nDifDays As Double

        Dim nWorkWeek As Integer
        Dim nWorkYear As Integer

        Try

            nYear = Year(dtWhat)
            dtDate = GetFirstMonday(nYear + 1)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            If nDifDays >= 0 Then
                nYear = nYear + 1
                nWorkWeek = 1

                nWorkYear = nYear

                Exit Try
            End If

            dtDate = GetFirstMonday(nYear)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            If nDifDays < 0 Then
                nYear = nYear - 1
                dtDate = GetFirstMonday(nYear)
            End If

            nResult = DateDiff("d", dtDate, dtWhat, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 7 + 1

            nWorkWeek = nResult

            nWorkYear = nYear

        Catch ex As Exception

        End Try

        Return Format(nWorkWeek, "00")

    End Function

    ''' <summary>
    ''' Returns the Monday of the week that contains 4 January of iWhatYear; it may lie in late
    ''' December of the previous year.
    ''' </summary>
    Function GetFirstMonday(ByVal iWhatYear As Integer) As Date

        Dim dtDate As Date
        Dim nOffs As Integer

        Try

            dtDate = DateSerial(iWhatYear, 1, 4)

            ' Monday-based weekday 1..7. Stepping back nOffs - 1 days reaches that week's Monday,
            ' so a Saturday (6) moves back 5 days to 30 December.
            nOffs = Weekday(dtDate, FirstDayOfWeek.Monday)

            Select Case nOffs
                Case 1    'OK, Monday
                Case Else
                    dtDate = DateAdd("d", nOffs * -1 + 1, dtDate)
            End Select

        Catch ex As Exception

        End Try

        Return dtDate

    End Function

    ''' <summary>
    ''' Returns the first day (bWhat True) or last day (bWhat False) of week nWhat in nYear, counted
    ''' in 7-day blocks from ReturnFirstDayOfYear.
    ''' </summary>
    Public Function ReturnDateOfWW(ByVal nYear As Integer, ByVal nWhat As Integer, ByVal bWhat As Boolean, ByVal g_sDateFormat As String) As Date

        Dim dDate As Date
        Dim nDays As Double

        Try

            dDate = ReturnFirstDayOfYear(nYear)

            ' For week 1 or below, the start is 1 January rather than the locale's week start,
            ' which may lie in December; the end is still six days after that week start.
            If nWhat < 2 Then
                If bWhat Then
                    dDate = DateSerial(nYear, 1, 1)
                Else
                    ' Formatting with g_sDateFormat and assigning back to a Date converts the
                    ' string again. The result keeps only what that pattern writes and depends on
                    ' the current culture parsing it back.
                    dDate = Format(dDate.AddDays(6), g_sDateFormat)
                End If
            Else
                ' Weeks above 53 give 1 January of the next year as the start and 31 December as
                ' the end.
                If nWhat > 53 Then
                    If bWhat Then
                        dDate = DateSerial(nYear + 1, 1, 1)
                    Else
                        dDate = DateSerial(nYear, 12, 31)
                    End If
                Else
                    ' For nWhat = 3, the start is the first day + 14 days and the end is the first
                    ' day + 20 days.
                    If bWhat Then
                        nDays = (nWhat - 1) * 7
                    Else
                        nDays = nWhat * 7 - 1
                    End If
                    dDate = Format(dDate.AddDays(nDays), g_sDateFormat)
                End If
            End If

        Catch ex As Exception

        End Try

        Return dDate

    End Function

    ''' <summary>
    ''' Maps the user locale's first weekday (Win32 0 = Monday … 6 = Sunday) onto VB FirstDayOfWeek
    ''' numbering (Sunday = 1, Monday = 2): 0 becomes 2, and 6 becomes 8, which wraps to 1.
    ''' </summary>
    Function ReturnFirstWeekDay() As Integer

        Dim bowResult As Integer

        Try

            bowResult = ReturnUserLocaleInfo(LOCALE_IFIRSTDAYOFWEEK)
            bowResult = bowResult + 2

            ' Weekstart is on sunday if bowResult > 7
            If bowResult > 7 Then
                bowResult = bowResult - 7
            End If

        Catch ex As Exception

        End Try

        Return bowResult

    End Function

    ''' <summary>
    ''' Reads one LCTYPE value for the user-default locale as text. It returns String.Empty when
    ''' GetLocaleInfo returns 0.
    ''' </summary>
    Function ReturnUserLocaleInfo(ByVal lLCType As Long) As String

        Dim nLen As Long
        Dim sInfo As String
        Dim sResult As String

        sResult = String.Empty

        Try

            sInfo = Space(LOCALE_USER_DEFAULT)
            nLen = GetLocaleInfo(LOCALE_USER_DEFAULT, lLCType, sInfo, LOCALE_USER_DEFAULT)

            If nLen > 0 Then
                ' nLen counts the terminating null, so nLen - 1 characters are kept.
                sResult = Left$(sInfo, nLen - 1)
            End If

        Catch ex As Exception

        End Try

        Return sResult

    End Function

    ''' <summary>
    ''' Returns the first day of week 1 of year nWhat under the system default locale. The code
    ''' picks a January reference date by the locale's first-week rule, then walks back to the
    ''' locale's week-start day.
    ''' </summary>
    Public Function ReturnFirstDayOfYear(ByVal nWhat As Integer) As Date

        ' exception for others, nWhat-Locale -> maybe other types exist !
        ' Default : 0 = German
        ' actual : 2 = French

        Dim dDate As Date

        Dim nWeekStart As Integer

        Dim nWhatRule As Integer
        Dim nFirstFrPos As Integer
        Dim nCounter As Integer

        ' Important Global Setting for Week-Calculation
        Dim nWeekStartDay As Integer


        Try

            'nWhatRule as rule for the 1st week of the year,
            'taken from the locale (country-language) of the system settings
            nWhatRule = ReturnLocaleInfo(LOCALE_IFIRSTWEEKOFYEAR)

            'nWeekStartDay as 1st weekday of the first calendar week,
            'taken from the locale (country-language) of the system settings
            nWeekStartDay = ReturnLocaleInfo(LOCALE_IFIRSTDAYOFWEEK) + 1

            'wrap around if nWeekStartDay > 7
            If nWeekStartDay > 7 Then
                ' After the +1, Monday is 1 and Sunday is 7.
                nWeekStartDay = nWeekStartDay - 7
            End If

            ' 1 January 2001 was a Monday; this gives the same day as a system-relative Weekday
            nWeekStartDay = Weekday(DateSerial(2001, 1, nWeekStartDay), FirstDayOfWeek.System)

            ' Each case only chooses a reference date. Rule 0 then yields the week that holds 1
            ' January, and rule 1 (7 January) yields the first week lying wholly in the new year.
            Select Case nWhatRule
                Case 0
                    'Result dims like 0 for Germany, Austria, Start with Monday //
                    'Result dims like 2 for France, Belgium, Start with Sunday //

                    dDate = DateSerial(nWhat, 1, 1)

                Case 1
                    dDate = DateSerial(nWhat, 1, 7)

                Case 2
                    ' Exception for French Week-Calculation Settings
                    'sunday as 1st Day of week

                    nFirstFrPos = nWeekStartDay + 3


                    If nFirstFrPos > 7 Then

                        nFirstFrPos = nFirstFrPos - 7

                    End If

                    ' Rule 2 needs four days of the week in January. It finds the first January
                    ' occurrence of the week's fourth day (start + 3, wrapped; Thursday for a
                    ' Monday start), then the loop steps back to that week's start.
                    dDate = GetWeekdayInMonth(nWhat, 1, nFirstFrPos, 1)


            End Select

            ' Walks back at most six days; for a Monday start with 1 January on a Friday, rule 0
            ' lands on Monday 28 December.
            Do While Not Weekday(dDate, FirstDayOfWeek.System) = nWeekStartDay

                dDate = DateAdd("d", -1, dDate)

            Loop

        Catch ex As Exception


        End Try


        Return dDate

    End Function

    ''' <summary>
    ''' Finds the first day of the month whose System-relative weekday equals nWhatDay, then adds
    ''' (nWhatOcc - 1) weeks; nWhatOcc = 3 adds 14 days.
    ''' </summary>
    Public Function GetWeekdayInMonth(ByVal nWhatYear As Integer, ByVal nWhatMonth As Integer, ByVal nWhatDay As Integer, ByVal nWhatOcc As Integer) As Date

        Dim dDate As Date
        Dim nResult As Date

        Try

            dDate = DateSerial(nWhatYear, nWhatMonth, 1)

            ' "Until Not … <>" stops once the weekdays are equal, so the match is found within
            ' seven days.
            Do Until Not Weekday(dDate, FirstDayOfWeek.System) <> nWhatDay
                dDate = DateAdd("d", 1, dDate)
            Loop

        Catch ex As Exception

        End Try

        nResult = DateAdd("d", (nWhatOcc - 1) * 7, dDate)

        Return nResult

    End Function

    ''' <summary>
    ''' Works like ReturnUserLocaleInfo but queries the system default LCID. It returns Nothing when
    ''' GetLocaleInfo returns 0, because nResult is only assigned on success.
    ''' </summary>
    Public Function ReturnLocaleInfo(ByVal lLCType As Long) As String

        Dim nLen As Long
        Dim sInfo As String
        Dim lLocaleID As Long

        Dim nResult As String

        Try

            sInfo = Space(LOCALE_USER_DEFAULT)
            If lLCType = &HE Then Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator ' LOCALE_SDECIMAL (kernel32 is not there under Mono)

            lLocaleID = GetSystemDefaultLCID()
            nLen = GetLocaleInfo(lLocaleID, lLCType, sInfo, LOCALE_USER_DEFAULT)

            If nLen > 0 Then

                nResult = Left$(sInfo, nLen - 1)

            End If

        Catch ex As Exception

        End Try

        Return nResult

    End Function

    ''' <summary>
    ''' True only if sWhat parses as a date and the number at the month position of
    ''' c_iniVars.GetDateFormat equals the month CDate read. A string parsed with day and month
    ''' swapped fails.
    ''' </summary>
    Function CheckIfDate(ByVal sWhat As String) As Boolean

        Dim bResult As Boolean

        Dim nPointer As Short
        Dim nDelimi As Short
        Dim nYPos As Short

        Dim nDayVal As Short
        Dim nMonVal As Short

        Dim nLen As Short
        Dim nPos As Short

        Dim sTemp As String
        Dim sChar As String

        Try

            bResult = IsDate(sWhat)

            If bResult Then

                ' Despite its name, nDayVal holds the parsed month, because "MM" formats the
                ' month.
                nDayVal = F.GVal(Format(CDate(sWhat), "MM"))

                nLen = Len(c_iniVars.GetDateFormat)
                nYPos = 1

                ' nYPos ends as 1 plus the number of separator characters before the first m or M,
                ' which is the month's field number; for "dd.MM.yyyy" it is 2.
                For nPointer = 1 To nLen

                    sChar = Mid(c_iniVars.GetDateFormat, nPointer, 1)

                    Select Case sChar
                        Case "d"
                        Case "y"
                        Case "m"
                            Exit For
                        Case "M"
                            Exit For
                        Case Else
                            nYPos = nYPos + 1
                    End Select

                Next

                nDelimi = 1
                sTemp = ""

                nLen = Len(sWhat)
                ' Splits sWhat at every non-digit and keeps the digits of field nYPos; with
                ' "dd.MM.yyyy", "03.04" yields "04".
                For nPointer = 1 To nLen

                    sChar = Mid(sWhat, nPointer, 1)

                    Select Case Mid(sWhat, nPointer, 1)
                        Case "0" To "9"
                            If nDelimi = nYPos Then
                                sTemp = sTemp & sChar
                            End If
                        Case Else
                            nDelimi = nDelimi + 1
                            If nDelimi > nYPos Then Exit For
                    End Select
                Next

                nLen = CShort(F.GVal(sTemp))

                ' A day-first culture parses "03.04" as month 4 and matches; a month-first culture
                ' reads month 3 and returns False.
                bResult = (nDayVal = nLen)

            End If

        Catch ex As Exception

        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Completes day-month input: with "." as GetDateChar, "12.05" becomes "12.05." and then gets
    ''' Format(Now, GetYearInfo) appended. Each # in the Like patterns matches one digit, and other
    ''' input is returned unchanged.
    ''' </summary>
    Function CheckIfDate1(ByVal sWhatString As String) As String

        Dim sDateStamp As String
        Dim sYear As String
        Dim sPattern As String
        Dim sResult As String = String.Empty

        Try

            sDateStamp = "##" & c_iniVars.GetDateChar

            sPattern = sDateStamp & "##"
            sYear = sDateStamp & sDateStamp

            ' default short-year-date
            sResult = sWhatString

            ' Adding the separator first lets the second test also catch input that was typed with
            ' a trailing separator.
            If sResult Like sPattern Then
                sResult = sResult & c_iniVars.GetDateChar
            End If

            ' default long-year-date
            If sResult Like sYear Then

                sResult = sResult & Format(Now, c_iniVars.GetYearInfo)

            End If

        Catch ex As Exception

        End Try

        Return sResult

    End Function

    ''' <summary>
    ''' Parses a "YYWW" code; "2110" gives year 2021 and week 10, since the year always gets the
    ''' prefix "20".
    ''' </summary>
    Function GetMondayOfWW(ByVal sWhatCW As String) As String

        Dim nYear As Integer
        Dim nCW As Integer
        Dim dtDate As Date

        Try

            nYear = Val("20" & Left(sWhatCW, 2))
            nCW = Val(Mid(sWhatCW, 3, 2))
            dtDate = ReturnFirstDayOfYear(nYear)

            ' Moves forward to the first Monday (Weekday 2 with Sunday first) on or after the
            ' locale's week-1 start, so a Sunday-start week 1 still yields its Monday.
            Do Until Not Weekday(dtDate, FirstDayOfWeek.Sunday) <> 2
                dtDate = DateAdd("d", 1, dtDate)
            Loop

            ' Week 0 or a non-numeric week leaves the Monday of week 1; week 10 adds 63 days.
            If nCW > 0 Then
                dtDate = DateAdd("d", (nCW - 1) * 7, dtDate)
            End If

        Catch ex As Exception

        End Try

        Return Format(dtDate, c_iniVars.GetDateFormat)

    End Function


    ''' <summary>
    ''' Same calculation as GetWorkWeek1, but returns the week as an Integer without the year.
    ''' </summary>
    Function GetWorkWeekAAA(ByVal dtWhat As Date) As Integer


        Dim nResult As Integer
        Dim nCounter As Integer
        Dim nRight As Integer

        Dim nYear As Integer
        Dim dtDate As Date
        Dim nDifDays As Double

        Dim nWorkWeek As Integer
        Dim nWorkYear As Integer

        Try

            nYear = Year(dtWhat)
            dtDate = GetFirstMonday(nYear + 1)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            If nDifDays >= 0 Then

                nYear = nYear + 1
                nWorkWeek = 1

                nWorkYear = nYear

                Exit Try

            End If

            dtDate = GetFirstMonday(nYear)
            nDifDays = dtWhat.ToOADate - dtDate.ToOADate

            If nDifDays < 0 Then

                nYear = nYear - 1
                dtDate = GetFirstMonday(nYear)

            End If

            nResult = DateDiff("d", dtDate, dtWhat, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 7 + 1

            nWorkWeek = nResult

            nWorkYear = nYear

        Catch ex As Exception

        End Try

        Return nWorkWeek

    End Function


    ''' <summary>
    ''' Formats with g_sDateFormat when the year's last two digits are below 30 or its century
    ''' differs from today's; otherwise it uses VB's "Short Date" named format.
    ''' </summary>
    Function ShowShortDate(ByVal dDate As Date, ByVal g_sDateFormat As String) As String

        Dim bDiffer As Boolean
        Dim bCheck As Boolean
        Dim sShortDate As String = String.Empty
        Dim sActualDate As String

        Dim nShortYear As Short
        Dim nActualYear As Short

        Try

            nShortYear = F.GVal(Right(Format(Year(dDate), ""), 2))

            ' Year 2015 gives 15 < 30, so g_sDateFormat is used. If today is in the 2000s, 1995
            ' differs in century (19 vs 20) and also gets g_sDateFormat, while 2045 gets Short
            ' Date.
            bCheck = nShortYear < 30
            If Not bCheck Then

                ' get century of today's year
                sShortDate = Format(Year(Today.Date), "")
                ' All but the last two digits of the year give the century, e.g. 20 from 2045.
                nShortYear = F.GVal(Left(sShortDate, F.Length(sShortDate) - 2))

                ' get century of dDate
                sShortDate = Format(Year(dDate), "")
                nActualYear = F.GVal(Left(sShortDate, F.Length(sShortDate) - 2))

                ' compare centuries
                bDiffer = Not (nShortYear = nActualYear)

            End If

            If bDiffer Or bCheck Then

                sShortDate = Format(dDate, g_sDateFormat)

            Else

                sShortDate = Format(dDate, "Short Date")

            End If

        Catch ex As Exception

        End Try

        Return sShortDate

    End Function


End Class
