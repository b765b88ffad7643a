Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet

    Public Delegate Sub tblTemp28RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp28RowChangeEvent)

    Public Delegate Sub tblTemp2RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp2RowChangeEvent)

    Public Delegate Sub tblTemp6RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp6RowChangeEvent)

    Public Delegate Sub tblTemp7RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp7RowChangeEvent)

    Public Delegate Sub tblTemp8RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp8RowChangeEvent)

    Public Delegate Sub tblTemp9RowChangeEventHandler(ByVal sender As Object, ByVal e As GLXSD.tblTemp9RowChangeEvent)

End Class
