''' <summary>
''' Holds three lookup helpers. SetDates_PH returns the number of days in a date's month as text.
''' RetMLGATC and RetMLGATCtype each build a query that finds a row by code, run it through
''' BLLDF.ExecuteDataTable(1, ...), and return one column of the first row, chosen by nOption. Any
''' exception is swallowed, so callers get an empty string instead of an error.
''' </summary>
Module modFunctionsPH
    ''' <summary>
    ''' The result is the month's last day as a string, e.g. any April date gives "30".
    ''' </summary>
    Public Function SetDates_PH(pDate As Date) As String
        Dim sDay As String = String.Empty

        Select Case Month(pDate)
            Case 1, 3, 5, 7, 8, 10, 12
                sDay = "31"
            Case 4, 6, 9, 11
                sDay = "30"
            Case 2
                ' Leap years are decided only by divisibility by 4: a February date in 2024 gives
                ' "29", one in 2023 gives "28".
                If Year(pDate) Mod 4 = 0 Then
                    sDay = "29"
                Else
                    sDay = "28"
                End If
        End Select
        Return sDay
    End Function
    Public Function RetMLGATC(ByVal sATC As String, ByVal nOption As Integer) As String
        Dim sSQL As String = String.Empty
        Dim bState As Boolean = False
        Dim sReturn As String = String.Empty

        Try

            sSQL = "SELECT [MLGATC].* "
            sSQL = sSQL & "FROM [MLGATC] "
            ' The code is trimmed and passed through F.CheckForQuote before being placed inside
            ' the quoted SQL literal.
            sSQL = sSQL & "WHERE (([ATC]='" & F.CheckForQuote(Trim$(sATC)) & "')) "
            Dim dvATCTab As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' bState is True whenever a view object exists, even an empty one. With no matching
            ' row, .Item(0) throws, and the empty Catch leaves sReturn as "".
            bState = Not IsNothing(dvATCTab)
            Err.Clear()
            With dvATCTab
                If bState Then
                    ' nOption 1 to 4 picks the column; any other value returns "".
                    Select Case nOption
                        Case 1
                            sReturn = .Item(0)("ATC").ToString()
                        Case 2
                            sReturn = .Item(0)("ATCnature").ToString()
                        Case 3
                            sReturn = .Item(0)("ATCTaxRate").ToString()
                            ' An empty tax rate becomes "0", the integer 0 converted implicitly to
                            ' text.
                            If sReturn = "" Then sReturn = 0
                        Case 4
                            sReturn = .Item(0)("ATCAccount").ToString()
                    End Select
                End If
            End With
        Catch ex As Exception
        End Try
        Return sReturn

    End Function
    ''' <summary>
    ''' Uses the same pattern as RetMLGATC, but keyed by TaxTypeCode in MLGATCtype; only options 1
    ''' to 3 return a value.
    ''' </summary>
    Public Function RetMLGATCtype(ByVal sATC As String, ByVal nOption As Integer) As String
        Dim sSQL As String = String.Empty
        Dim bState As Boolean = False
        Dim sReturn As String = String.Empty

        Try

            sSQL = "SELECT [MLGATCtype].* "
            sSQL = sSQL & "FROM [MLGATCtype] "
            sSQL = sSQL & "WHERE (([TaxTypeCode]='" & F.CheckForQuote(Trim$(sATC)) & "')) "
            Dim dvATCTab As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            bState = Not IsNothing(dvATCTab)
            Err.Clear()
            With dvATCTab
                If bState Then
                    Select Case nOption
                        Case 1
                            sReturn = .Item(0)("TaxTypeCode").ToString()
                        Case 2
                            sReturn = .Item(0)("TypeOfTax").ToString()
                        Case 3
                            sReturn = .Item(0)("ATC").ToString()
                    End Select
                End If
            End With
        Catch ex As Exception
        End Try
        Return sReturn

    End Function
End Module
