Imports System.Globalization
Imports System.Threading
Imports melraNo
Imports quanoNex
Imports Xunit

' Jobs of the data layer that need no database.
Public Class UtilityTests

    <Fact>
    Public Sub SetSQLFieldsGivesJetLiterals()
        DatabaseTests.EnUs()
        ' The third argument picks the literal kind: none quotes text and doubles the apostrophe,
        ' 2 writes a Jet date in the given format and drops the time, 3 turns True into -1 and
        ' False into 0, and 0 keeps a number as it is.
        Dim df As New CreateutField(0, "MM/dd/yyyy")
        df.SetSQLFields("Name", "O'Brien")
        df.SetSQLFields("Due", "2024-03-05 14:30", 2)
        df.SetSQLFields("Empty", "", 2)
        df.SetSQLFields("Paid", "True", 3)
        df.SetSQLFields("Open", "False", 3)
        df.SetSQLFields("Amount", "12.5", 0)
        ' A number that does not parse throws, and the field is not added, since "Bad" is missing
        ' from the names checked below.
        Assert.Throws(Of FormatException)(Sub() df.SetSQLFields("Bad", "12x", 0))
        df.SetSQLFields("Qty", "", 0)
        df.SetSQLFields("Memo", Nothing)
        Dim a As innGlobal.utField() = df.GetSQLFields()
        Assert.Equal({"Name", "Due", "Empty", "Paid", "Open", "Amount", "Qty", "Memo"}, a.Select(Function(f) f.Name))
        ' Empty input gives NULL for a date but 0 for a number, and a Nothing value gives NULL.
        Assert.Equal({"'O''Brien'", "#03/05/2024#", "NULL", "-1", "0", "12.5", "0", "NULL"}, a.Select(Function(f) CStr(f.Value)))
    End Sub

    <Fact>
    Public Sub RoundingAndValues()
        DatabaseTests.EnUs()
        Dim d As New DataFunctions()
        Assert.Equal(-3.46, d.GetRoundValA(-3.456))
        ' 0.125 gives 0.12, so an exact tie goes to the even digit.
        Assert.Equal(0.12, d.GetRoundValA(0.125))
        Assert.Equal(12.0, d.GetRoundValA(12))
        ' With no company currency set, GetRoundVal leaves the value as it is, unlike the 0.05
        ' steps under CHF.
        Assert.Equal(12.37, d.GetRoundVal(12.37))
        Assert.Equal(12.5, d.GetValue("12.5"))
        ' "True" reads as -1, text that is not a number reads as 0, and a date reads as its OLE
        ' Automation number.
        Assert.Equal(-1.0, d.GetValue("True"))
        Assert.Equal(0.0, d.GetValue("abc"))
        Assert.Equal(#1/2/2024#.ToOADate(), d.GetValue("1/2/2024"))
    End Sub

    <Fact>
    Public Sub CheckIfDateComparesTheMonthField()
        DatabaseTests.EnUs()
        Dim d As New DateFunctions()
        Assert.True(d.CheckIfDate("04/03/2021"))
        Assert.True(d.CheckIfDate("4/3/2021"))
        Assert.False(d.CheckIfDate("2021-04-03"))
        Assert.False(d.CheckIfDate("02/30/2021"))
        Assert.False(d.CheckIfDate("abc"))
    End Sub

    <Fact>
    Public Sub LocaleDecimalForReports()
        DatabaseTests.EnUs()
        Dim d As New DateFunctions()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            Assert.Equal(",", d.ReturnLocaleInfo(&HE))
        Finally
            ' Restores en-US so that later tests on this thread see the usual culture.
            DatabaseTests.EnUs()
        End Try
    End Sub

End Class
