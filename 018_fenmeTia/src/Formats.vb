Option Strict Off
Option Explicit On

Imports System.Globalization

''' <summary>
''' Text and number helpers that every part uses through its own instance F. The decimal
''' character is shared by all instances, so the one SetDecimal at start-up serves them all.
''' </summary>
Public Class Formats

    Private Shared m_sDecimal As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

    ''' <summary>
    ''' The decimal character that GVal and EditKeyPressControl accept.
    ''' </summary>
    Public WriteOnly Property SetDecimal() As String
        Set(ByVal Value As String)
            m_sDecimal = Value
        End Set
    End Property

    ''' <summary>
    ''' Text of a value; Nothing and DBNull give "".
    ''' </summary>
    Private Shared Function ToText(ByVal vWhat As Object) As String
        If vWhat Is Nothing OrElse IsDBNull(vWhat) Then Return String.Empty
        Return CStr(vWhat)
    End Function

    ''' <summary>
    ''' Number from loose text: the digits are kept, the first decimal character becomes the
    ''' decimal point, a second one ends the number, and a minus before the first digit makes it
    ''' negative. Everything else (letters, thousand characters, blanks) is skipped, so "cmd1"
    ''' gives 1 and "1'300.50" gives 1300.5. Text without digits gives 0.
    ''' </summary>
    Public Function GVal(ByVal vWhat As Object) As Double
        Dim sText As String = ToText(vWhat)
        Dim sNum As String = String.Empty
        Dim bNeg As Boolean
        Dim bDec As Boolean
        Dim i As Integer

        GVal = 0
        Try
            For i = 0 To sText.Length - 1
                If sText(i) >= "0"c And sText(i) <= "9"c Then
                    sNum = sNum & sText(i)
                ElseIf m_sDecimal <> "" AndAlso String.CompareOrdinal(sText, i, m_sDecimal, 0, m_sDecimal.Length) = 0 Then
                    If bDec Then Exit For
                    bDec = True
                    sNum = sNum & "."
                    i = i + m_sDecimal.Length - 1
                ElseIf sText(i) = "-"c And sNum = "" Then
                    bNeg = True
                End If
            Next
            If sNum.Replace(".", "") = "" Then Exit Function
            GVal = Double.Parse(sNum, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture)
            If bNeg Then GVal = -GVal
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Length of the text of a value; Nothing and DBNull give 0.
    ''' </summary>
    Public Function Length(ByVal vWhat As Object) As Integer
        Return ToText(vWhat).Length
    End Function

    ''' <summary>
    ''' Doubles each single quote so the text can stand inside a SQL string literal: "O'Neil"
    ''' becomes "O''Neil".
    ''' </summary>
    Public Function CheckForQuote(ByVal sWhatString As String) As String
        If sWhatString Is Nothing Then Return String.Empty
        Return sWhatString.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Left part of the text of a value; Nothing and DBNull give "".
    ''' </summary>
    Public Shared Function Left(ByVal vWhat As Object, ByVal nLength As Integer) As String
        Return Strings.Left(ToText(vWhat), nLength)
    End Function

    ''' <summary>
    ''' Right part of the text of a value; Nothing and DBNull give "".
    ''' </summary>
    Public Shared Function Right(ByVal vWhat As Object, ByVal nLength As Integer) As String
        Return Strings.Right(ToText(vWhat), nLength)
    End Function

    ''' <summary>
    ''' Contents of a database field as text; a Null field gives "".
    ''' </summary>
    Public Function GetFieldContents(ByVal vField As Object) As String
        Return ToText(vField)
    End Function

    ''' <summary>
    ''' Filters a typed key by the control's Tag code and returns the key to keep, or Chr(0) to
    ''' drop it. The first character of the Tag is the kind: 1 digits, 2 letters, 3 letters and
    ''' digits, 4 number (digits, decimal and thousand character, minus), 5 number of fixed size
    ''' (second character the integer digits, A = 10, third the decimals, checked against the
    ''' text the key gives), 6 any key. For the other kinds a second character "1" uppercases the
    ''' key, and a "Z" in the Tag allows only the letters A to Z. Other Tags pass the key.
    ''' </summary>
    Public Function EditKeyPressControl(ByVal ctlWhat As Object, ByVal cKey As Char) As Char
        Dim sTag As String = ToText(ctlWhat.Tag)
        Dim sKind As String = Strings.Left(sTag, 1)
        Dim bOk As Boolean = True
        Dim sText As String
        Dim nPos As Integer
        Dim nInt As Integer
        Dim nDec As Integer

        If sKind <> "5" And Mid(sTag, 2, 1) = "1" Then cKey = Char.ToUpper(cKey)
        If Char.IsLetter(cKey) And sTag.ToUpper.Contains("Z") Then bOk = (Char.ToUpper(cKey) >= "A"c And Char.ToUpper(cKey) <= "Z"c)

        Select Case sKind
            Case "1"
                bOk = Char.IsDigit(cKey)
            Case "2"
                bOk = bOk And Char.IsLetter(cKey)
            Case "3"
                bOk = bOk And Char.IsLetterOrDigit(cKey)
            Case "4"
                bOk = Char.IsDigit(cKey) Or cKey = "-"c Or CStr(cKey) = m_sDecimal _
                    Or CStr(cKey) = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
            Case "5"
                nInt = CInt(Val("&H" & Mid(sTag, 2, 1)))
                nDec = CInt(Val(Mid(sTag, 3, 1)))
                bOk = Char.IsDigit(cKey) Or (CStr(cKey) = m_sDecimal And nDec > 0)
                If bOk Then
                    ' The text as it would read with the key typed over the selection.
                    Try
                        sText = CStr(ctlWhat.Text)
                        nPos = CInt(ctlWhat.SelectionStart)
                        sText = Strings.Left(sText, nPos) & cKey & Mid(sText, nPos + CInt(ctlWhat.SelectionLength) + 1)
                    Catch ex As Exception
                        sText = cKey
                    End Try
                    Dim sParts() As String = Split(sText, m_sDecimal)
                    bOk = sParts.Length <= 2 AndAlso System.Text.RegularExpressions.Regex.Replace(sParts(0), "[^0-9]", "").Length <= nInt
                    If bOk And sParts.Length = 2 Then bOk = sParts(1).Length <= nDec
                End If
        End Select

        If bOk Then Return cKey
        Return Chr(0)
    End Function

    ''' <summary>
    ''' Drops the accelerator ampersands of a caption after trimming it: "&amp;File" gives "File";
    ''' an "&amp;" followed by another is kept, so "&amp;&amp;" keeps one.
    ''' </summary>
    Public Function StripULine(ByVal sWhat As String) As String
        Dim sTemp As String = Trim(sWhat)
        Dim i As Integer

        StripULine = String.Empty
        For i = 1 To Len(sTemp)
            If Mid(sTemp, i, 1) <> "&" Or Mid(sTemp, i + 1, 1) = "&" Then StripULine = StripULine & Mid(sTemp, i, 1)
        Next
    End Function

    ''' <summary>
    ''' Folder of a file path with its trailing separator: "C:\Data\firm.mdb" gives "C:\Data\".
    ''' A name without folder gives "".
    ''' </summary>
    Public Function GetPath(ByVal sWhatPath As String) As String
        Dim nPos As Integer = ToText(sWhatPath).LastIndexOfAny(New Char() {"\"c, "/"c})
        Return ToText(sWhatPath).Substring(0, nPos + 1)
    End Function

    ''' <summary>
    ''' Folder of a file path without the trailing separator: "C:\Data\firm.mdb" gives "C:\Data".
    ''' </summary>
    Public Function GetPath1(ByVal sWhatPath As String) As String
        Dim sPath As String = GetPath(sWhatPath)
        If sPath <> "" Then sPath = sPath.Substring(0, sPath.Length - 1)
        Return sPath
    End Function

    ''' <summary>
    ''' File name of a path: "C:\Data\firm.mdb" gives "firm.mdb".
    ''' </summary>
    Public Function GetFilename(ByVal sWhatPath As String) As String
        Return ToText(sWhatPath).Substring(GetPath(sWhatPath).Length)
    End Function

    ''' <summary>
    ''' Encodes a password (bFlag True) or decodes one (bFlag False). Each character becomes two
    ''' hex digits; encoding interleaves the digits from the front and from the back, decoding
    ''' undoes it, and the digits are packed back into characters (codes 0 to 255).
    ''' </summary>
    Public Function GetPassChars(ByVal sWhatChar As String, Optional ByVal bFlag As Boolean = False) As String
        Dim sChrs As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim i As Integer

        sWhatChar = ToText(sWhatChar)
        For i = 1 To Len(sWhatChar)
            sChrs = sChrs & Strings.Right("00" & Hex(AscW(Mid(sWhatChar, i, 1))), 2)
        Next

        If bFlag Then
            For i = 1 To Len(sChrs) \ 2
                sTemp = sTemp & Mid(sChrs, i, 1) & Mid(sChrs, Len(sChrs) - i + 1, 1)
            Next
        Else
            For i = 1 To Len(sChrs) Step 2
                sTemp = sTemp & Mid(sChrs, i, 1)
            Next
            For i = Len(sChrs) To 1 Step -2
                sTemp = sTemp & Mid(sChrs, i, 1)
            Next
        End If

        sChrs = String.Empty
        For i = 1 To Len(sTemp) \ 2
            sChrs = sChrs & ChrW(Convert.ToInt32(Mid(sTemp, i * 2 - 1, 2), 16))
        Next
        Return sChrs
    End Function

End Class
