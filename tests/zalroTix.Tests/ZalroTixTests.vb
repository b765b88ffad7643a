Imports Xunit

' The CRM library's three numberings of the address fields.
Public Class ZalroTixTests
    Private ReadOnly CRM As New zalroTix.CRMDataFunctions(False, "", 0)

    <Fact>
    Public Sub AddressFieldMaps()
        Assert.Equal("Adrtitle", CRM.GetAdrsFieldName1(1))
        Assert.Equal(2, CRM.GetAdrsFieldName2("Adrtitle"))
        Assert.Equal(16, CRM.GetAdrsColumn("Adrcellu"))
        ' The two maps number the same field differently, 16 in one and 15 in the other, and
        ' unknown input gives 0 or an empty string.
        Assert.Equal(15, CRM.GetAdrsFieldName2("Adrcellu"))
        Assert.Equal("", CRM.GetAdrsFieldName1(121))
        Assert.Equal(0, CRM.GetAdrsFieldName2("Unknown"))
        Assert.Equal(0, CRM.GetAdrsColumn("Unknown"))
    End Sub
End Class
