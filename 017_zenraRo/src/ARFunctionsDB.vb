' Answers accounts-receivable lookups such as payment discounts, counters, reminder numbers,
' contract references and account data. Each one builds SQL text and reads the first row of the
' DataTable returned by the DatabaseFunctionBL given to the constructor. The stored database type
' picks the date literal and count syntax. ReturnAccountType also needs the g_bGL1ModOK flag set
' before it is called. All functions but CreateTablesSQL end in an empty Catch, so a failed query
' or a missing row returns whatever the result held at that moment, typically 0, False, an empty
' string or Nothing.
Option Strict Off
Option Explicit On

Imports fenmeTia
Imports vallaTro
Imports quanoNex
Imports fennoNex

Public Class ARFunctionsDB

    ''' <summary>
    ''' Runs every query in this class. ReturnCountryName and CheckIfBESR pass 0 as the first
    ''' argument of ExecuteDataTable; all other calls, ExecuteSQL included, pass 1.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    'Variables for Datafunctions
    Private g_DataFunctions As quanoNex.DataFunctions = Nothing
    ''' <summary>
    ''' Used only by GetContractNr to read the ESR02 setting; g_DataFunctions above is used only by
    ''' GetOPConditionDisc to turn the percent text into a number.
    ''' </summary>
    Private g_DataFunctionsDB As quanoNex.DataFunctionsDB = Nothing

    Private dbComp As New DbCompanyHelperDA

    Private F As New Formats

    ''' <summary>
    ''' A value of 0 selects Access syntax in GetNr, CheckTable and ReturnNumRecs (# date literals,
    ''' DISTINCTROW with HAVING). Any other value selects SQL Server syntax (Convert with style 101,
    ''' WHERE).
    ''' </summary>
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' Starts False, so ReturnAccountType returns an empty string until the write-only g_bGL1ModOK
    ''' property sets this to True.
    ''' </summary>
    Private g_bGL1ModOK1 As Boolean
    Private cmd() As System.Data.Common.DbParameter

    Public WriteOnly Property g_bGL1ModOK() As Boolean
        Set(ByVal value As Boolean)
            g_bGL1ModOK1 = value
        End Set
    End Property


    ''' <summary>
    ''' None of the arguments is checked for Nothing; a missing BLLDF only shows up as an exception
    ''' swallowed by each query, or as False from CreateTablesSQL.
    ''' </summary>
    Public Sub New(ByVal _nDatabasetype As Short, blldf1 As DatabaseFunctionBL, g_Datafunctions1 As DataFunctions, g_DataFunctionsDB1 As DataFunctionsDB)
        g_nDatabaseType = _nDatabasetype
        BLLDF = blldf1
        g_DataFunctions = g_Datafunctions1
        g_DataFunctionsDB = g_DataFunctionsDB1
    End Sub

    ''' <summary>
    ''' Returns the percent of the first tier, tested in order 1 to 3, whose "Days n" value is at
    ''' least dDays. Example: tiers of 10, 30 and 60 days with dDays 25 skip tier 1 and return
    ''' Percent 2. An empty code, an unknown code or dDays beyond all three tiers leaves 0.
    ''' </summary>
    Public Function GetOPConditionDisc(ByVal sWhatTemp As String, ByVal dDays As Double) As Double
        Try
            If F.Length(sWhatTemp) > 0 Then
                Dim sSQL As String = "Select [Conditions].* from [Conditions] Where Code = '" & Replace(sWhatTemp, "'", "''") & "'"
                Dim oDataView As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oDataView.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then

                    Dim x As Integer = 1
                    For x = 1 To 3
                        ' Format$ with an empty format renders x as plain digits, giving column
                        ' names "Days 1" to "Days 3". Exit For keeps a later tier from overwriting
                        ' the first match.
                        If dDays <= F.GVal(Trim$(oDataView.Item(0).Item("Days " & Format$(x, "")).ToString)) Then
                            GetOPConditionDisc = g_DataFunctions.GetValue(Trim$(oDataView.Item(0).Item("Percent " & Format$(x, "")).ToString), False)
                            Exit For
                        End If
                    Next x
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Text column of the MLCTF row whose Code matches, converted to a number.
    ''' </summary>
    Public Function GetCounterValue(ByVal sWhatCounter As String, ByVal sWhatType As String) As Long
        Try
            If F.Length(sWhatCounter) > 0 Then
                Dim sSQL As String = "Select MLCTF.* from MLCTF Where Code = '" & Replace(sWhatCounter, "'", "''") & "'"
                Dim oDataView As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If oDataView.Count > 0 Then
                    GetCounterValue = F.GVal(Trim(oDataView.Item(0).Item("Text").ToString))
                End If
            End If
            ' Maps a missing row, an empty code, zero and negative values to 1. An exception
            ' thrown earlier skips this line and leaves 0.
            If GetCounterValue <= 0 Then GetCounterValue = 1
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the DocNr that sorts first under DESC among Previous_Reminder rows for the date. The
    ''' result is an empty string when no row matches or the query fails.
    ''' </summary>
    Public Function GetNr(ByVal nWhatDate As DateTime) As String
        Dim sTemp As String = ""
        Try
            Dim sSQL As String
            Dim oDataView As DataView

            sSQL = "SELECT [Previous_Reminder].DocNr From [Previous_Reminder] "
            If g_nDatabaseType = 0 Then
                ' The backslashes keep each slash literal whatever the culture's date separator
                ' is, so the text is always month/day/year inside # delimiters.
                sSQL = sSQL & "WHERE ((([Previous_Reminder].Date)=#" & Format$(nWhatDate, "MM\/dd\/yyyy") & "#)) "
            Else
                ' Convert style 101 reads the text as mm/dd/yyyy, which matches the month-first
                ' format built here.
                sSQL = sSQL & "WHERE ((([Previous_Reminder].Date)=Convert(datetime, '" & Format$(nWhatDate, "MM\/dd\/yyyy") & "', 101))) "
            End If
            sSQL = sSQL & "ORDER BY [Previous_Reminder].DocNr DESC;"
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Not oDataView.Count = 0 Then
                sTemp = oDataView.Item(0).Item("DocNr").ToString
            End If
        Catch ex As Exception
        End Try
        Return sTemp
    End Function

    ''' <summary>
    ''' Returns True if any Previous_Reminder row has exactly this date, using the same date filter
    ''' as GetNr. Both no match and a failed query give False.
    ''' </summary>
    Public Function CheckTable(ByVal nWhatDate As DateTime) As Boolean
        Try
            Dim sSQL As String
            Dim oDataView As DataView
            sSQL = "SELECT Previous_Reminder.* From Previous_Reminder"
            If g_nDatabaseType = 0 Then
                sSQL = sSQL & " Where (([Previous_Reminder].Date)=#" & Format$(nWhatDate, "MM\/dd\/yyyy") & "#) "
            Else
                sSQL = sSQL & " Where (([Previous_Reminder].Date)=Convert(datetime, '" & Format$(nWhatDate, "MM\/dd\/yyyy") & "', 101)) "
            End If
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Not oDataView.Count = 0 Then
                CheckTable = True
            Else
                CheckTable = False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Reads "Reference Nr" from the row whose Key equals lWhat and extracts a number from it. A
    ''' 15-character reference takes characters 6 to 10, so "123456789012345" yields 67890. Any
    ''' other length takes up to 9 characters starting at the ESR02 position. If the extracted part
    ''' evaluates to 0, the whole reference is used instead. No matching row makes Item(0) throw,
    ''' which leaves 0.
    ''' </summary>
    Public Function GetContractNr(ByVal lWhat As Integer, ByVal sTable As String) As Long
        Try
            Dim sSQL As String, sESR As String
            Dim lCount As Integer
            Dim sTable1 As String = sTable 'MLA001
            Dim oDataView As DataView
            Dim lESR As Long, bESR20 As Boolean

            ' A "]" in the name is doubled, so it stays part of the bracketed identifier.
            sSQL = "SELECT * FROM [" & Replace(sTable1, "]", "]]") & "] WHERE (Key = " & lWhat & ")"
            Err.Number = 0
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Err.Number = 0 Then
                Err.Number = 0
                lCount = F.GVal(g_DataFunctionsDB.GetCTF("ESR02", "12")) 'SwissMod #14-1329-15612
                ' A start position of 0 or above 12 falls back to 12, so the default reads
                ' characters 12 to 20.
                If lCount = 0 Or lCount > 12 Then lCount = 12
                sESR = oDataView.Item(0).Item("Reference Nr").ToString
                bESR20 = F.Length(sESR) = 15 'SwissMod #14-1329-15612
                If bESR20 Then ' SwissMod #14-1329-15612
                    lESR = F.GVal(Mid$(sESR, 6, 5)) 'SwissMod #14-1329-15612
                Else 'SwissMod #14-1329-15612
                    lESR = F.GVal(Mid$(sESR, lCount, 9))
                End If ' SwissMod #14-1329-15612
                If lESR = 0 Then
                    GetContractNr = F.GVal(sESR)
                Else
                    GetContractNr = lESR
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Chatype of the MLG001 row whose Chanum matches, passed through GetFieldContents.
    ''' The result is empty when the flag is off, the account is empty or no row matches.
    ''' </summary>
    Public Function ReturnAccountType(ByVal sWhat As String) As String
        Try
            Dim oDataView As DataView
            Dim sSQL As String
            ReturnAccountType = ""

            If g_bGL1ModOK1 Then
                If F.Length(sWhat) > 0 Then
                    sSQL = "Select [MLG001].* From [MLG001] Where [MLG001].Chanum = '" & Replace(sWhat, "'", "''") & "'"
                    oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If oDataView.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                        ReturnAccountType = F.GetFieldContents(oDataView.Item(0).Item("Chatype").ToString)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the code exists in Chart of Accounts with Kind 4; a code of any other
    ''' kind counts as invalid.
    ''' </summary>
    Public Function ValidateChart(ByVal sAcnt As String) As Boolean
        Try
            Dim sSQL As String
            Dim oDataView As DataView
            sSQL = "SELECT [Chart of Accounts].Code From [Chart of Accounts] Where ((([Chart of Accounts].Code) = '" & Replace(sAcnt, "'", "''") & "') And (([Chart of Accounts].Kind) = 4))"
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If Not oDataView.Count > 0 Then
                ValidateChart = False
            Else
                ValidateChart = True
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function CreateTablesSQL(ByVal sWhatName As String, ByVal nWhatNum As Integer) As Boolean
        Try
            Dim sSQL As String

            ' These columns are the ones ReturnNumRecs filters on. Their types explain its
            ' quoting: Debvoucher and Debtype are text, while DebTranNr1 and Debcusnum are
            ' numbers.
            sSQL = "CREATE TABLE dbo." & sWhatName & " (DebTranNr1 int, Debcusnum int, Debvoucher varchar(10), Debvouchseq int, Debtype varchar(1), Debwizard int);"
            ' Clears Err for the caller. ExecuteSQL catches database errors itself, so a failed
            ' CREATE TABLE still returns True. A caught exception returns False.
            Err.Number = 0
            BLLDF.ExecuteSQL(1, sSQL)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Counts MLD005 rows that match voucher, transaction number, customer and type. A Count query
    ''' returns a row even when nothing matches, so 0 here normally means no records.
    ''' </summary>
    Public Function ReturnNumRecs(ByVal lCusnum As Integer, ByVal lVoucher As Integer, ByVal sType As String, ByVal lTranNr As Integer) As Integer
        Try
            Dim sSQL As String
            Dim oDataView As DataView

            If g_nDatabaseType = 0 Then
                sSQL = "SELECT DISTINCTROW Count(MLD005.Debcusnum) AS CountOfDebcusnum "
                sSQL = sSQL & "FROM MLD005 "
                ' The voucher number is formatted and quoted because the column is text, so 42
                ' becomes '42'. Both branches continue with the same three conditions below, and
                ' the type condition closes the parentheses.
                sSQL = sSQL & "HAVING ((MLD005.Debvoucher='" & Format$(lVoucher, "") & "') AND "
            Else
                sSQL = "SELECT DISTINCT Count(MLD005.Debcusnum) AS CountOfDebcusnum "
                sSQL = sSQL & "FROM MLD005 "
                sSQL = sSQL & "WHERE ((MLD005.Debvoucher='" & Format$(lVoucher, "") & "') AND "
            End If
            sSQL = sSQL & "(MLD005.DebTranNr1=" & Format$(lTranNr, "") & ") AND "
            sSQL = sSQL & "(MLD005.Debcusnum=" & Format$(lCusnum, "") & ") AND "
            sSQL = sSQL & "(MLD005.Debtype='" & Replace(sType, "'", "''") & "'));"
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ReturnNumRecs = F.GVal(oDataView.Item(0).Item(0).ToString)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Days value of the Reminders row with Code 1, or 0 when that row is absent or the
    ''' read fails.
    ''' </summary>
    Public Function ReturnLevel1Days() As Integer
        Try
            Dim sSQL As String
            Dim oDataView As DataView
            ReturnLevel1Days = 0
            sSQL = "SELECT Reminders.* FROM Reminders WHERE Code = 1"
            oDataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If oDataView.Count > 0 Then ReturnLevel1Days = F.GVal(oDataView.Item(0).Item("Days").ToString)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the Name of the Country row for the code, or an empty string when the code is empty,
    ''' does not match or the query fails.
    ''' </summary>
    Public Function ReturnCountryName(ByVal sWhatCode As String) As String
        Try
            Dim sSQL As String
            Dim oDataView As DataView

            ReturnCountryName = ""
            If Len(sWhatCode) > 0 Then
                sSQL = "SELECT Country.* FROM Country WHERE Code = '" & Replace(sWhatCode, "'", "''") & "'"
                oDataView = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                If oDataView.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                    ReturnCountryName = oDataView.Item(0).Item("Name").ToString
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the company's CpyEnableESR value from MLB001. In lite mode no query runs and the
    ''' result is False. A null value cannot convert to Boolean, so it also ends in the Catch with
    ''' False.
    ''' </summary>
    Public Function CheckIfBESR(ByVal bLite As Boolean, ByVal lCompanyNr As Long) As Boolean
        Try
            Dim sSQL As String
            Dim oDataView As DataView

            If Not bLite Then
                Err.Number = 0
                sSQL = "SELECT MLB001.* FROM MLB001 WHERE Cpynum = " & lCompanyNr & ""

                oDataView = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                If oDataView.Count > 0 And (Err.Number = 0 Or Err.Number = 3021) Then
                    CheckIfBESR = oDataView.Item(0).Item("CpyEnableESR")
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

End Class
