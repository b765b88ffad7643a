' Holds small helpers: a reversible shuffle of a string's hex digits, a number read from the last
' three characters of a file name, and saving the user's language number to the profile file.
Imports AdmFunctions.modDeclares
Imports CCCOClass.modDeclares
Imports ixleNia.modDeclares
Imports fenmeTia.modDeclares
Imports vallaTro.modDeclares
Imports calsaVel.modDeclares
Imports quanoNex.modDeclares
Imports fennoNex.modDeclares
Imports melraNo.modDeclares
Module modAdmRout01_32

    ''' <summary>
    ''' Converts each character to two hex digits, reorders the digits and turns each pair back into
    ''' a character. With bFlag set, digits are taken alternately from the front and the back.
    ''' Otherwise the odd positions go forward and then the even positions backward, which undoes
    ''' the first mode: digits "abcd" become "adbc", and "adbc" returns to "abcd".
    ''' </summary>
    Public Function GetPassChars(ByVal sWhatChar As String, ByVal bFlag As Integer) As String

        Dim j As Integer
        Dim sTemp1 As String = ""
        Dim sTemp2 As String = ""

        Try

            For j = 1 To Len(sWhatChar)
                ' Only the low two hex digits of each character code are kept.
                sTemp1 = sTemp1 & Right("00" & Hex(Asc(Mid$(sWhatChar, j, 1))), 2)
            Next j

            If bFlag Then
                For j = 1 To Len(sTemp1) \ 2
                    sTemp2 = sTemp2 & Mid$(sTemp1, j, 1) & Mid$(sTemp1, Len(sTemp1) - j + 1, 1)
                Next j
            Else
                For j = 1 To Len(sTemp1) Step 2
                    sTemp2 = sTemp2 & Mid$(sTemp1, j, 1)
                Next j
                For j = Len(sTemp1) To 1 Step -2
                    sTemp2 = sTemp2 & Mid$(sTemp1, j, 1)
                Next j
            End If

            sTemp1 = ""
            For j = 1 To Len(sTemp2) \ 2
                sTemp1 = sTemp1 & Chr(Val("&H" & Mid$(sTemp2, j * 2 - 1, 2)))
            Next
            GetPassChars = sTemp1
        Catch ex As Exception

        End Try
    End Function

    Public Function GetLangNr(ByVal sFile As String) As Integer

        Dim nRet As Integer

        Try

            nRet = InStr(sFile, ".")
            ' Without a dot the function returns 0. With a dot anywhere, the last three characters
            ' are passed to F.GVal.
            If nRet > 0 Then GetLangNr = F.GVal(F.Right(sFile, 3))

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Saves the trimmed language number as text in the profile file named by g_sProfileName.
    ''' Errors are ignored.
    ''' </summary>
    Public Sub WriteDefaultLang(ByVal nWhatNr As Integer)

        Try

            Dim sValue As String
            Dim sKeyEntry As String
            Dim sGroup As String

            sGroup = "Language"
            sValue = Trim(CStr(nWhatNr))
            sKeyEntry = "UserLang"

            profile.SaveProfileString(sGroup, sKeyEntry, sValue, globalvars.g_sProfileName)

        Catch ex As Exception

        End Try
    End Sub

End Module
