''' <summary>
''' Wraps a list of getCustomerLic_gjsonResultModel records in one read/write property backed by a
''' private field that stays Nothing until assigned.
''' </summary>
Public Class CustomerLicListModel
    Public Property getCustomerLic_gjsonResult() As List(Of getCustomerLic_gjsonResultModel)
        Get
            Return listgetCustomerLic_gjsonResult
        End Get
        Set
            listgetCustomerLic_gjsonResult = Value
        End Set
    End Property
    Private listgetCustomerLic_gjsonResult As List(Of getCustomerLic_gjsonResultModel)
End Class
