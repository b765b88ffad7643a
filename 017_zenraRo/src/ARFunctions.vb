''' <summary>
''' Offers helpers for customer records: mapping field names to type codes, source tables and index
''' positions, turning six- or eight-digit date strings into dates, building an input mask from the
''' shared date format, computing a check digit from a fixed digit table, and creating missing
''' folders along a path. The methods mostly stand alone; GetDateMask reads the format settings
''' passed to the constructor, MakeDirectory relies on ValDir to test each prefix, and the date
''' methods use the F parsing helper. Every method swallows exceptions and then returns whatever its
''' result held when the error occurred.
''' </summary>
Public Class ARFunctions
    ''' <summary>
    ''' Supplies GVal and Length, used here to parse digit groups and measure strings.
    ''' </summary>
    Private F As New fenmeTia.Formats
    ''' <summary>
    ''' Shared settings set once by the constructor; only GetDateMask reads them.
    ''' </summary>
    Private globalvars As ixleNia.innFormats

    Public Function GetFieldType(ByVal sField As String) As Short
        ' The Case Else branch always assigns, so -1 is never returned. Numeric names give 0, the
        ' two date columns give 2, the four listed names give 3, and anything else, including
        ' unknown names, gives 1.
        GetFieldType = -1

        Try
            Select Case sField
                Case "Cusnum", "Cusadnum", "Cusdeladnum", "Cuscredit", "Cussales", "Cusacokey", "Cusdelacokey", "Cuspricecat", "Cusdisccat", "Cusremindlevel", "Cuscorracokey", "Cuscorradnum", "CusBESR", "Cusbranch", "Cusdiscmatrix", "Cusdisc"    'numeric
                    GetFieldType = 0
                Case "Date Entered", "Date Updated"     'date
                    GetFieldType = 2
                Case "Cusremind", "Inactive", "Lock", "CashPay"
                    GetFieldType = 3
                Case Else
                    GetFieldType = 1
            End Select
        Catch ex As Exception

        End Try

    End Function

    Public Function GetTableName(ByVal sField As String) As String
        ' Only the four Adraddr names map to MLA001; the explicit list and Case Else both yield
        ' MLC001, so an unknown name also lands on MLC001.
        GetTableName = String.Empty

        Try
            Select Case sField
                Case "Cusplace", "Cuszipc", "Cusname", _
                     "Cusshon", "Cuscount", "Cusacctn1", _
                     "Cusacctn2", "Cuscomm1", "Cuscomm2", "Cuscomm3", _
                     "Cuscomm4", "Cuscomm5", "Cuscomm6", "Cuscomm7", _
                     "Cuscomm8", "Cuscomm9", "Cuscomm10", "Cuscurrency", _
                     "Cusbranch"                    '-customer header
                    GetTableName = "MLC001"
                Case "Adraddr1", "Adraddr2", "Adraddr3", "Adraddr4"     'address1
                    GetTableName = "MLA001"
                Case Else
                    GetTableName = "MLC001"
            End Select
        Catch ex As Exception

        End Try

    End Function

    Public Function Convert2Date(ByVal sYYMMDD As String) As Date
        Try
            Dim nYear As Integer
            Dim nMonth As Integer
            Dim nDay As Integer

            ' The two-digit year pivots at 80: "991231" gives 31 Dec 1999, while "050101" gives 1
            ' Jan 2005.
            nYear = F.GVal(Left(sYYMMDD, 2))
            If nYear < 80 Then
                nYear = nYear + 2000
            Else
                nYear = nYear + 1900
            End If
            nMonth = F.GVal(Mid(sYYMMDD, 3, 2))
            ' The day is taken from the last two characters, so the input must be exactly six
            ' characters for month and day to line up. DateSerial rolls out-of-range months or
            ' days into later dates instead of failing.
            nDay = F.GVal(Right(sYYMMDD, 2))

            Convert2Date = DateSerial(nYear, nMonth, nDay)
        Catch ex As Exception

        End Try
    End Function

    Public Function Convert2DateType4(ByVal sYYMMDD As String) As Date
        Try
            Dim nYear As Integer
            Dim nMonth As Integer
            Dim nDay As Integer

            ' Same as Convert2Date but with a four-digit year: "20240315" gives year 2024, month
            ' 3, day 15.
            nYear = F.GVal(Left(sYYMMDD, 4))
            nMonth = F.GVal(Mid(sYYMMDD, 5, 2))
            nDay = F.GVal(Right(sYYMMDD, 2))

            Convert2DateType4 = DateSerial(nYear, nMonth, nDay)
        Catch ex As Exception

        End Try
    End Function

    Public Function GetCustFieldName1(ByVal nWhat As Short) As String
        ' Index-to-name lookup matching GetCustFieldName2 in reverse for 0 to 23; any other index
        ' returns an empty string.
        GetCustFieldName1 = String.Empty

        Try
            Select Case nWhat
                Case 0
                    GetCustFieldName1 = "Cusnum"
                Case 1
                    GetCustFieldName1 = "Cusplace"
                Case 2
                    GetCustFieldName1 = "Cusname"
                Case 3
                    GetCustFieldName1 = "Cusshon"
                Case 4
                    GetCustFieldName1 = "Cuszipc"
                Case 5
                    GetCustFieldName1 = "Cuscount"
                Case 6
                    GetCustFieldName1 = "Cusacctn1"
                Case 7
                    GetCustFieldName1 = "Cusacctn2"
                Case 8
                    GetCustFieldName1 = "Adraddr1"
                Case 9
                    GetCustFieldName1 = "Adraddr2"
                Case 10
                    GetCustFieldName1 = "Adraddr3"
                Case 11
                    GetCustFieldName1 = "Adraddr4"
                Case 12
                    GetCustFieldName1 = "Cuscomm1"
                Case 13
                    GetCustFieldName1 = "Cuscomm2"
                Case 14
                    GetCustFieldName1 = "Cuscomm3"
                Case 15
                    GetCustFieldName1 = "Cuscomm4"
                Case 16
                    GetCustFieldName1 = "Cuscomm5"
                Case 17
                    GetCustFieldName1 = "Cuscomm6"
                Case 18
                    GetCustFieldName1 = "Cuscomm7"
                Case 19
                    GetCustFieldName1 = "Cuscomm8"
                Case 20
                    GetCustFieldName1 = "Cuscomm9"
                Case 21
                    GetCustFieldName1 = "Cuscomm10"
                Case 22
                    GetCustFieldName1 = "Cuscurrency"
                Case 23
                    GetCustFieldName1 = "Cusbranch"
            End Select
        Catch ex As Exception

        End Try
    End Function

    Public Function GetCustFieldName2(ByVal sOrigName As String) As Short
        ' No default is set, so an unrecognised name returns 0, the same value as "Cusnum";
        ' callers cannot tell the two apart.
        Try
            Select Case sOrigName
                Case "Cusnum"
                    GetCustFieldName2 = 0
                Case "Cusplace"
                    GetCustFieldName2 = 1
                Case "Cusname"
                    GetCustFieldName2 = 2
                Case "Cusshon"
                    GetCustFieldName2 = 3
                Case "Cuszipc"
                    GetCustFieldName2 = 4
                Case "Cuscount"
                    GetCustFieldName2 = 5
                Case "Cusacctn1"
                    GetCustFieldName2 = 6
                Case "Cusacctn2"
                    GetCustFieldName2 = 7
                Case "Adraddr1"
                    GetCustFieldName2 = 8
                Case "Adraddr2"
                    GetCustFieldName2 = 9
                Case "Adraddr3"
                    GetCustFieldName2 = 10
                Case "Adraddr4"
                    GetCustFieldName2 = 11
                Case "Cuscomm1"
                    GetCustFieldName2 = 12
                Case "Cuscomm2"
                    GetCustFieldName2 = 13
                Case "Cuscomm3"
                    GetCustFieldName2 = 14
                Case "Cuscomm4"
                    GetCustFieldName2 = 15
                Case "Cuscomm5"
                    GetCustFieldName2 = 16
                Case "Cuscomm6"
                    GetCustFieldName2 = 17
                Case "Cuscomm7"
                    GetCustFieldName2 = 18
                Case "Cuscomm8"
                    GetCustFieldName2 = 19
                Case "Cuscomm9"
                    GetCustFieldName2 = 20
                Case "Cuscomm10"
                    GetCustFieldName2 = 21
                Case "Cuscurrency"
                    GetCustFieldName2 = 22
                Case "Cusbranch"
                    GetCustFieldName2 = 23
            End Select
        Catch ex As Exception

        End Try
    End Function

    Public Function GetDateMask() As String
        Dim y As Integer

        GetDateMask = String.Empty
        Dim sDateChar As String = String.Empty

        Try
            sDateChar = globalvars.g_sDateChar

            ' Each "/" in the stored format becomes the separator character and every other
            ' character becomes "#": format "dd/mm/yyyy" with separator "." yields "##.##.####".
            For y = 1 To F.Length(globalvars.g_sDateFormat)
                If Mid(globalvars.g_sDateFormat, y, 1) <> "/" Then GetDateMask = GetDateMask & "#" Else GetDateMask = GetDateMask & sDateChar
            Next y
        Catch ex As Exception

        End Try
    End Function

    Public Function ReturnCheckDigit(ByVal sWhatNumber As String) As Integer
        ' S and n are Static, so the table is filled once per instance and kept between calls.
        Static S(10) As String
        Dim Y As Integer
        Dim A As Integer
        Dim nCount As Integer
        Dim sStr As String
        Static n As Integer

        Try
            ' n starts at 0, so Not n is -1 (true) on the first call; afterwards n holds True (-1)
            ' and Not n is 0, skipping the fill.
            If Not n Then
                S(0) = "09468271350"
                S(1) = "94682713509"
                S(2) = "46827135098"
                S(3) = "68271350947"
                S(4) = "82713509466"
                S(5) = "27135094685"
                S(6) = "71350946824"
                S(7) = "13509468273"
                S(8) = "35094682712"
                S(9) = "50946827131"
                n = True
            End If

            nCount = 0
            ' Each digit picks a column (digit + 1) in the current row, and the character there
            ' becomes the next row index; non-digit characters such as spaces or separators are
            ' skipped. With no digits the row stays 0.
            For Y = 1 To F.Length(sWhatNumber)
                sStr = Mid(sWhatNumber, Y, 1)
                If sStr Like "[0-9]" Then
                    A = Val(Mid(sWhatNumber, Y, 1)) + 1
                    nCount = Val(Mid(S(nCount), A, 1))
                End If
            Next Y

            ' The result is the last character of whichever row the chain ends on.
            ReturnCheckDigit = Val(Right(S(nCount), 1))

        Catch ex As Exception

        End Try
    End Function

    Public Sub New(ByVal globalvars1 As ixleNia.innFormats)
        globalvars = globalvars1
    End Sub

    Public Function ValDir(ByVal sDir As String) As Boolean
        Dim sDumm As Integer

        Try
            ' GetAttr raises an exception for a missing path, which the Catch absorbs, leaving the
            ' result False.
            If Right(sDir, 1) <> "\" Then sDir = sDir & "\"
            sDumm = GetAttr(sDir)
            If Err.Number = 0 Then ValDir = True
        Catch ex As Exception

        End Try
    End Function

    Public Sub MakeDirectory(ByVal sWhatPath As String, ByVal sLLFilename As String, _
                              ByVal bError As Boolean, ByVal sRemotename As String)
        Dim y As Integer
        Dim x As Integer
        Dim n2 As Integer
        Dim sStr As String
        Dim sStr2 As String
        Dim sStr3 As String
        Dim sStr4 As String
        Dim bOkey As Boolean

        Try
            sStr3 = sWhatPath

            ' Searching starts at position 3 and the first prefix is never created (bOkey is still
            ' False), so a drive root like "C:\" is only checked, not made.
            y = 3

            If bError = True Then
                sStr3 = sRemotename

                ' Assumes sWhatPath begins with sRemotename; the remainder after that prefix is
                ' kept as the relative part.
                sStr2 = Right(sWhatPath, Len(sWhatPath) - Len(sStr3))
                ' The first two characters are dropped before looking for a backslash, as in a
                ' path that starts with a double backslash.
                sStr4 = Right(sStr3, Len(sStr3) - 2)
                n2 = InStr(1, sStr4, "\")

                If n2 > 0 Then
                    ' The segment after the first backslash becomes a drive letter: remote
                    ' "\\srv\D\" with path "\\srv\D\data\x\" gives relative "data\x\", sStr4
                    ' "srv\D\", then "D", and finally "D:\data\x\".
                    sStr3 = Right(sStr4, Len(sStr4) - n2)
                    If Right(sStr3, 1) = "\" Then
                        sStr3 = Left(sStr3, Len(sStr3) - 1)
                    End If
                    sStr3 = sStr3 & ":\"
                End If

                sStr3 = sStr3 & sStr2
                sStr = sStr3

                ' Walks the path one backslash at a time and creates each missing prefix;
                ' "C:\a\b\" skips "C:\", makes "C:\a", then "C:\a\b". A final segment without a
                ' trailing backslash is never created, and the loop stops once MkDir fails to
                ' produce a folder.
                Do While Not ValDir(sStr)
                    x = InStr(y, sStr, "\")
                    If x = 0 Then Exit Do
                    If Not ValDir(Left(sStr, x)) Then
                        If bOkey Then
                            Err.Number = 0
                            MkDir(Left(sStr, x - 1))
                            If Not ValDir(Left(sStr, x)) Then Exit Do
                        End If
                    End If
                    bOkey = True
                    y = x + 1
                Loop

                sLLFilename = sStr3 & sLLFilename
            Else
                ' The local-path branch runs the same folder-creation walk directly on sWhatPath.
                sStr = sStr3

                Do While Not ValDir(sStr)
                    x = InStr(y, sStr, "\")
                    If x = 0 Then Exit Do

                    If Not ValDir(Left(sStr, x)) Then
                        If bOkey Then
                            Err.Number = 0
                            MkDir(Left(sStr, x - 1))
                            If Not ValDir(Left(sStr, x)) Then Exit Do
                        End If
                    End If

                    bOkey = True
                    y = x + 1
                Loop

                sLLFilename = sStr3 & sLLFilename
            End If


        Catch ex As Exception

        End Try
    End Sub

End Class
