Imports System.IO
Imports Xunit

Public Class MessagesTests

    <Fact>
    Public Sub ShowMessageUsesBuiltInTextAndFillsPlaceholders()
        Dim m As New calsaVel.Messages(False, "")
        Assert.Equal("The language file (de.lng) is missing.", m.ShowMessage(214, "de.lng"))
        Assert.Equal("The language file (???) is missing.", m.ShowMessage(214))
        Assert.Equal("An error occurred while opening the Company Catatalog:C1. Please contact the Database Administrator.  (7) - Timeout",
                     m.ShowMessage(404, "7", "Timeout", "C1"))
        Assert.Equal("", m.ShowMessage(999999))
        ' Right codes end in three digits, as the program's checks (e.g. "7.11.00.000") read them.
        Assert.StartsWith("17.10.00.000:::", m.GetAccessRightsSalary(0, 0, 0))
        Assert.StartsWith("7.11.00.000:::", m.GetAccessRightsGL(0, 0, 0))
    End Sub

    <Fact>
    Public Sub ShowMessageTakesTextFromLanguageFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "calsaVel_" & Guid.NewGuid().ToString("N") & ".lng")
        File.WriteAllText(sFile, "[Messages]" & vbCrLf & "MESS214=Sprachdatei $$$1 fehlt" & vbCrLf & "MESS286=" & vbCrLf & "MESS2529=Kundenstamm" & vbCrLf)
        Try
            Dim m As New calsaVel.Messages(True, sFile)
            Assert.Equal("Sprachdatei de.lng fehlt", m.ShowMessage(214, "de.lng"))
            ' An empty entry and a missing key both fall back to the built-in text.
            Assert.Equal("Current User does not have access rights to this module.", m.ShowMessage(286))
            Assert.Equal("Another user is editing this record.", m.ShowMessage(292))
            ' Access-right captions are read through the same texts.
            Assert.Equal("2.10.00.000:::Kundenstamm", m.GetAccessRightsCRM(0, 0, 0))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
