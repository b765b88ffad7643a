' Maps supplier field names to a value-type code, a table name and a numeric index, and maps the
' index back to the name. It also converts six-character year-month-day strings to dates and
' builds an input mask from the date settings passed to the constructor. It computes a check digit
' by walking a fixed lookup table. Each method catches any exception, discards it and returns
' whatever its result variable held at that point, so callers get a default value instead of an
' error.
Imports ixleNia.ixleNia
Imports fenmeTia.fenmeTia
Imports vallaTro
Imports vallaTro.iFields
Imports quanoNex.mivelorProgressBar
Imports quanoNex.mivelorErrorHandling
Imports quanoNex.mivelorIO
Imports quanoNex.MibetiaRunPrograms
Imports quanoNex.mivelorLoadSaveFile
Imports quanoNex.mivelorShellAndWait
Imports quanoNex.mivelorFileFolder
Imports quanoNex.mivelorRichTextBoxCommonDialog
Imports quanoNex.mivelorTable
Imports quanoNex.mivelorSort
Imports System.Data.SqlClient


Public Class APFunctions

    ''' <summary>
    ''' Formatting helper whose GVal and Length calls drive the date conversion, the date mask and
    ''' the check digit loop.
    ''' </summary>
    Dim F As New fenmeTia.Formats
    ''' <summary>
    ''' Holds the date format and separator character that GetDateMask reads, so the constructor
    ''' must receive a non-null instance before that method is used.
    ''' </summary>
    Dim globalvars As ixleNia.innFormats

    Sub New(ByVal globalvars1 As ixleNia.innFormats)

        globalvars = globalvars1

    End Sub
  
    ''' <summary>
    ''' Returns 0 for numeric supplier fields, 2 for the two date fields and 3 for "Inactive". It
    ''' returns 1 for text fields and for any name not listed, such as "Supdtaenabled" or the
    ''' address fields, so the initial -1 is never returned.
    ''' </summary>
    Public Function GetFieldTypeAP(ByVal sField As String) As Int16

        Dim vReturnValue As Int16 = -1

        Try

            Select Case sField

                Case "Supnum", "Supadnum", "Supcreditline", "Supminorder", "Supcredit", "Supminord", "Supacokey"

                    vReturnValue = 0

                Case "Supshon", "Supcount", "Supplace", "Supvatnum", "Supvatcat", "Supacctn1", "Supacctn2", _
                     "Supcomm1", "Supcomm2", "Supcomm3", "Supcomm4", "Supcomm5", "Supcomm6", "Supcomm7", _
                     "Supcomm8", "Supcomm9", "Supcomm10", "Supcurrency", "Entered By", "Updated By", _
                     "Supzipc", "Supname", "Supcond"

                    vReturnValue = 1

                Case "Date Entered", "Date Updated"

                    vReturnValue = 2

                Case "Inactive"

                    vReturnValue = 3

                Case Else

                    vReturnValue = 1

            End Select

        Catch ex As Exception

        End Try

        GetFieldTypeAP = vReturnValue

    End Function


    ''' <summary>
    ''' Only "Adraddr1" to "Adraddr4" resolve to "MLA001". Every other name, listed or not, falls to
    ''' "MLS001", so callers cannot tell an unknown field from a supplier-table field.
    ''' </summary>
    Public Function GetTableName(ByVal sField As String) As String

        Dim vReturnValue As String = String.Empty

        Try


            Select Case sField

                Case "Supplace", "Supzipc", "Supname", "Supshon", "Supcount", "Supacctn1", "Supacctn2", _
                     "Supcomm1", "Supcomm2", "Supcomm3", "Supcomm4", "Supcomm5", "Supcomm6", "Supcomm7", _
                     "Supcomm8", "Supcomm9", "Supcomm10", "Supcurrency"

                    vReturnValue = "MLS001"

                Case "Adraddr1", "Adraddr2", "Adraddr3", "Adraddr4"

                    vReturnValue = "MLA001"

                Case Else

                    vReturnValue = "MLS001"

            End Select

        Catch ex As Exception

        End Try

        GetTableName = vReturnValue

    End Function

    ''' <summary>
    ''' Expects "YYMMDD". The month comes from characters 3 and 4 and the day from the last two
    ''' characters, so a longer input takes its day from its tail.
    ''' </summary>
    Public Function Convert2Date(ByVal sYYMMDD As String) As Date

        Dim vReturnValue As New Date

        Try

            Dim nDay As Integer
            Dim nMonth As Integer
            Dim nYear As Integer

            nYear = CInt(F.GVal(Left(sYYMMDD, 2)))

            ' Two-digit years below 80 fall in the 2000s and the rest in the 1900s, so "790315"
            ' becomes 15 March 2079 and "850102" becomes 2 January 1985.
            If (nYear < 80) Then
                nYear += 2000
            Else
                nYear += 1900
            End If

            nMonth = CInt(F.GVal(Mid(sYYMMDD, 3, 2)))

            nDay = CInt(F.GVal(Right(sYYMMDD, 2)))

            ' DateSerial rolls out-of-range parts forward, so a month of 13 becomes January of the
            ' following year instead of failing. If any step throws, the result stays at the
            ' default Date value.
            vReturnValue = DateSerial(nYear, nMonth, nDay)


        Catch ex As Exception

        End Try

        Convert2Date = vReturnValue

    End Function

    ' This function returns the field name given to fields depending which fields have been handed to the function (Supplier fields).
    ' nWhat -> The integer I use to find which field and its description.
    Public Function GetSupFieldName1(ByVal nWhat As Int16) As String

        ' Stays empty when nWhat matches no case below.
        Dim vReturnValue As String = String.Empty

        Try

            Select Case nWhat

                Case 0

                    vReturnValue = "Supnum"

                Case 1

                    vReturnValue = "Supadnum"

                Case 2

                    vReturnValue = "Supshon"

                Case 3

                    vReturnValue = "Supcount"

                Case 4

                    vReturnValue = "Supplace"

                Case 5

                    vReturnValue = "Supcond"

                Case 6

                    vReturnValue = "Supcredit"

                Case 7

                    vReturnValue = "Supminord"

                Case 8

                    vReturnValue = "Supvatnum"

                Case 9

                    vReturnValue = "Supacctn1"

                Case 10

                    vReturnValue = "Supacctn2"

                Case 11

                    vReturnValue = "Supcomm1"

                Case 12

                    vReturnValue = "Supcomm2"

                Case 13

                    vReturnValue = "Supcomm3"

                Case 14

                    vReturnValue = "Supcomm4"

                Case 15

                    vReturnValue = "Supcomm5"

                Case 16

                    vReturnValue = "Supcomm6"

                Case 17

                    vReturnValue = "Supcomm7"

                Case 18

                    vReturnValue = "Supcomm8"

                Case 19

                    vReturnValue = "Supcomm9"

                Case 20

                    vReturnValue = "Supcomm10"

                Case 21

                    vReturnValue = "Supcurrency"

                Case 22

                    vReturnValue = "Supacokey"

                Case 23

                    vReturnValue = "Supcreditline"

                Case 24

                    vReturnValue = "Supminorder"

                Case 25

                    vReturnValue = "Supdtaenabled"

                Case 26

                    vReturnValue = "Date Entered"

                Case 27

                    vReturnValue = "Entered By"

                Case 28

                    vReturnValue = "Date Updated"

                Case 29

                    vReturnValue = "Updated By"

                Case 30

                    vReturnValue = "Supzipc"

                Case 31

                    vReturnValue = "Supvatcat"

                Case 32

                    vReturnValue = "SupName"

            End Select

        Catch ex As Exception

        End Try

        GetSupFieldName1 = vReturnValue

    End Function

    ' This function returns a field locator depending what it receives as the string value. (fields of The Supplier).
    ' sOrigName -> The string of the field. I.e. "Supdtaenabled"
    ' GetSupFieldName -> The returned value. This value will be an integer stating which field I am trying
    ' to manipulate.
    Public Function GetSupFieldName2(ByVal sOrigName As String) As Int16

        ' Left at its default of 0 when the name matches no case. An unknown name therefore
        ' returns the same index as "Supnum".
        Dim vReturnValue As Int16

        Try


            Select Case sOrigName

                Case "Supnum"

                    vReturnValue = 0

                Case "Supadnum"

                    vReturnValue = 1

                Case "Supshon"

                    vReturnValue = 2

                Case "Supcount"

                    vReturnValue = 3

                Case "Supplace"

                    vReturnValue = 4

                Case "Supcond"

                    vReturnValue = 5

                Case "Supcredit"

                    vReturnValue = 6

                Case "Supminord"

                    vReturnValue = 7

                Case "Supvatnum"

                    vReturnValue = 8

                Case "Supacctn1"

                    vReturnValue = 9

                Case "Supacctn2"

                    vReturnValue = 10

                Case "Supcomm1"

                    vReturnValue = 11

                Case "Supcomm2"

                    vReturnValue = 12

                Case "Supcomm3"

                    vReturnValue = 13

                Case "Supcomm4"

                    vReturnValue = 14

                Case "Supcomm5"

                    vReturnValue = 15

                Case "Supcomm6"

                    vReturnValue = 16

                Case "Supcomm7"

                    vReturnValue = 17

                Case "Supcomm8"

                    vReturnValue = 18

                Case "Supcomm9"

                    vReturnValue = 19

                Case "Supcomm10"

                    vReturnValue = 20

                Case "Supcurrency"

                    vReturnValue = 21

                    'TEXT
                Case "Supacokey"

                    vReturnValue = 22

                Case "Supcreditline"

                    vReturnValue = 23

                Case "Supminorder"

                    vReturnValue = 24

                Case "Supdtaenabled"

                    vReturnValue = 25

                    'DATES
                Case "Date Entered"

                    vReturnValue = 26

                Case "Entered By"

                    vReturnValue = 27

                Case "Date Updated"

                    vReturnValue = 28

                Case "Updated By"

                    vReturnValue = 29

                Case "Supzipc"

                    vReturnValue = 30

                Case "Supvatcat"

                    vReturnValue = 31

                ' This case is spelled "SupName", matching what GetSupFieldName1 returns for 32,
                ' while GetFieldTypeAP and GetTableName list "Supname". Whether both spellings
                ' match here depends on the Option Compare setting.
                Case "SupName"

                    vReturnValue = 32

            End Select

        Catch ex As Exception

        End Try

        GetSupFieldName2 = vReturnValue

    End Function

    ' The function is used by other functions. It returns the mask of the date. (Enterable on the screen.
    Public Function GetDateMask() As String

        ' The mask is built one character at a time from the date format, so an empty format gives
        ' an empty mask.
        Dim vReturnValue As String = String.Empty
        Dim sMask As String = String.Empty

        Dim nX As Integer

        Try

            sMask = globalvars.g_sDateChar

            ' Each character of the format other than "/" becomes "#", and each "/" becomes the
            ' configured date character. For example, "dd/mm/yyyy" with "-" as the date character
            ' gives "##-##-####", assuming F.Length returns the string's length.
            For nX = 1 To CInt(F.Length(globalvars.g_sDateFormat))

                If Mid(globalvars.g_sDateFormat, nX, 1) <> "/" Then

                    vReturnValue = String.Concat(vReturnValue, "#")

                Else

                    vReturnValue = String.Concat(vReturnValue, sMask)

                End If

            Next nX

        Catch ex As Exception

        End Try

        GetDateMask = vReturnValue

    End Function

    ' Reason:   Find out if the main supplier number has a check digit. This function is used to check
    '           the amendments procedure.
    ' Param:    sWhatNumber -> The supplier number to check against.
    '           This function is done by the function Range Control. It will check that the supplier returns
    '           true on the check digit check.
    Public Function ReturnCheckDigit(ByVal sWhatNumber As String) As Integer

        Dim nSum As Integer
        Dim nTotal As Integer
        Dim nDig As Integer
        Dim sChar As String
        Dim nX As Integer

        ' Constants to hold check digit lookups, one for each check digit.
        Static c(10) As String

        Try

            ' Check the lookup table has been filled.
            ' If it hasn't then fill it.
            Static CheckFound As Integer
            ' CheckFound starts at 0, and Not 0 is True. Assigning True stores -1, and Not -1 is
            ' 0, so this block runs only on the first call.
            If Not CheckFound Then
                c(0) = "09468271350"
                c(1) = "94682713509"
                c(2) = "46827135098"
                c(3) = "68271350947"
                c(4) = "82713509466"
                c(5) = "27135094685"
                c(6) = "71350946824"
                c(7) = "13509468273"
                c(8) = "35094682712"
                c(9) = "50946827131"
                CheckFound = True
            End If
            ' The walk starts at row 0 on every call. Because of this, no state from a previous
            ' number carries over, and an empty or digit-free input ends on row 0.
            nSum = 0

            For nX = 1 To CInt(F.Length(sWhatNumber))
                sChar = Mid(sWhatNumber, nX, 1)
                ' Characters other than 0 to 9 are skipped, so spaces or separators in the number
                ' do not affect the result.
                If sChar Like "[0-9]" Then
                    ' Mid is 1-based, so the digit value plus one selects the column. A digit d
                    ' reads the character at position d + 1 of the current row.
                    nDig = CInt(Val(Mid(sWhatNumber, nX, 1)) + 1)
                    ' The character read from the current row becomes the next row index. Each row
                    ' holds exactly one character of each digit, so the index always stays within
                    ' c(0) to c(9).
                    nSum = CInt(Val(Mid$(c(nSum), nDig, 1)))
                End If
            Next nX

            ' The result is the last character of the row reached after the final digit. For an
            ' empty input this is the last character of c(0).
            nTotal = CInt(Val(Right$(c(nSum), 1)))

        Catch ex As Exception

        End Try

        ' If an exception occurs, nTotal keeps its default of 0, and that 0 is returned.
        ReturnCheckDigit = nTotal

    End Function


End Class
