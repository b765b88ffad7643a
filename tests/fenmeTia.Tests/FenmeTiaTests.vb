Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports fenmeTia

Public Class FenmeTiaTests

    <Fact>
    Public Sub GVal_ReadsLooseTextWithEitherDecimalChar()
        Dim F As New Formats
        Try
            ' GVal reads the decimal character set here, and the Finally block restores it so that
            ' a failed assertion does not leave it changed for later tests.
            F.SetDecimal = "."
            ' Characters that are not part of a number are dropped, so "cmd1" reads as 1.
            Assert.Equal(1.0, F.GVal("cmd1"))
            ' With "." as the decimal character the comma counts as a thousands mark; after the
            ' switch to "," the two roles swap.
            Assert.Equal(1300.5, F.GVal("1,300.50"))
            Assert.Equal(-2.5, F.GVal("-2.5"))
            F.SetDecimal = ","
            Assert.Equal(1300.5, F.GVal("1.300,50"))
            ' Text without digits and DBNull both read as 0 instead of throwing.
            Assert.Equal(0.0, F.GVal("abc"))
            Assert.Equal(0.0, F.GVal(DBNull.Value))
        Finally
            F.SetDecimal = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Try
    End Sub

    <Fact>
    Public Sub CheckForQuote_DoublesQuotes()
        Assert.Equal("O''Neil", New Formats().CheckForQuote("O'Neil"))
    End Sub

    <Fact>
    Public Sub Ini_WriteThenRead_AndMissingKey()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "fenmeTia_" & Guid.NewGuid.ToString("N") & ".ini")
        Dim ini As New INIManager
        Try
            ini.INIFilename = sFile
            ini.SaveProfileString("General", "sMainMDB3", "C:\Data\main.mdb")
            ' An empty file argument falls back to INIFilename, since the value is later read back
            ' from sFile.
            ini.SaveProfileString("Other", "Key", "1", "")
            ' Section and key differ from the first write only in case. The read below still
            ' returns this value, and the file keeps four lines (two section headers and two
            ' keys), so names match without regard to case and the old value is replaced.
            ini.SaveProfileString("general", "SMAINMDB3", "D:\x.mdb", sFile)
            Assert.Equal("D:\x.mdb", ini.ReadProfileString("General", "sMainMDB3", ""))
            Assert.Equal("1", ini.ReadProfileString1(sFile, "Other", "Key"))
            Assert.Equal("", ini.ReadProfileString("General", "Missing", ""))
            Assert.Equal(4, File.ReadAllLines(sFile).Length)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub PathHelpers_SplitFolderAndFile()
        Dim F As New Formats
        ' GetPath keeps the trailing backslash and GetPath1 drops it; a bare file name has no
        ' folder part and gives an empty string.
        Assert.Equal("C:\Data\", F.GetPath("C:\Data\firm.mdb"))
        Assert.Equal("C:\Data", F.GetPath1("C:\Data\firm.mdb"))
        Assert.Equal("firm.mdb", F.GetFilename("C:\Data\firm.mdb"))
        Assert.Equal("", F.GetPath("firm.mdb"))
    End Sub

    <Fact>
    Public Sub EditKeyPressControl_AcceptsAndRejectsByTag()
        Dim F As New Formats
        F.SetDecimal = "."
        Using txt As New TextBox
            txt.Tag = "522"
            txt.Text = "12"
            txt.SelectionStart = 2
            ' A refused key comes back as Chr(0). Under tag "522", with "12" typed and the caret
            ' at the end, the decimal character is accepted but a further digit or a letter is
            ' not.
            Assert.Equal("."c, F.EditKeyPressControl(txt, "."c))
            Assert.Equal(Chr(0), F.EditKeyPressControl(txt, "3"c))
            Assert.Equal(Chr(0), F.EditKeyPressControl(txt, "a"c))
            txt.Tag = "211Z"
            ' Under tag "211Z" a lowercase letter is returned in upper case, and a digit is
            ' refused.
            Assert.Equal("C"c, F.EditKeyPressControl(txt, "c"c))
            Assert.Equal(Chr(0), F.EditKeyPressControl(txt, "1"c))
        End Using
        F.SetDecimal = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Sub

    <Fact>
    Public Sub GetPassChars_EncodesAndDecodes()
        Dim F As New Formats
        ' Passing True encodes; the call without it decodes, and the round trip must give back the
        ' original text.
        Dim sCoded As String = F.GetPassChars("SECRET1", True)
        Assert.NotEqual("SECRET1", sCoded)
        Assert.Equal("SECRET1", F.GetPassChars(sCoded))
    End Sub

End Class
