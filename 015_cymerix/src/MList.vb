''' <summary>
''' Holds a List(Of Lists) in a read-write property; the backing field stays Nothing until something
''' assigns it.
''' </summary>
Public Class MList

    Private _lists As List(Of Lists)
    Public Property lists() As List(Of Lists)
        Get
            Return _lists
        End Get
        Set(ByVal value As List(Of Lists))
            _lists = value
        End Set
    End Property


End Class
