' Adds or removes one MLA004 row that pairs a group number with an address number, with bAdd
' choosing the path. Adding builds a field list through CreateutField and passes it to
' BLLDF.AddData. Removing builds a two-entry condition array and passes it to BLLDF.DeleteData.
' arrField and arrWhere are declared outside this method, so after a call they hold whatever the
' last path built.
Imports quanoNex
Imports melraNo
Imports melraNo.innGlobal
Imports vallaTro

Partial Public Class OrderDataFunctionsDB
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Description: Update Table 4A with the Group and Adress that will not reply to an Open Quotation T113
    ''' </summary>
    ''' <param name="nAdrnum"></param>
    ''' <param name="nGrpnum"></param>
    ''' <param name="bAdd"></param>
    ''' <param name="nDB"></param>
    ''' <param name="sDateFormat"></param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub UpdateAddressOpenQuotations(ByVal nAdrnum As Integer, ByVal nGrpnum As Integer, ByVal bAdd As Boolean, ByVal nDB As Short, ByVal sDateFormat As String)
        Dim utFields As CreateutField
        Dim nCount As Short
        If bAdd = True Then
            utFields = New CreateutField(nDB, sDateFormat)
            utFields.SetSQLFields("Agmnum", nGrpnum)
            utFields.SetSQLFields("Agmname", nAdrnum)
            ' Today's date goes in as short-date text formatted by the current culture, marked
            ' DateType so CreateutField treats it as a date and not plain text.
            utFields.SetSQLFields("Date Entered", System.DateTime.Today.Date().ToShortDateString(), FieldType.DateType)
            utFields.SetSQLFields("Entered By", "NTORDPRO", FieldType.StringType)
            arrField = Nothing
            arrField = utFields.GetSQLFields
            BLLDF.AddData(1, arrField, "MLA004")
        Else
            arrWhere = Nothing
            nCount = 0
            ' ReDim Preserve grows the array one slot at a time, first to index 0 and then to
            ' index 1, so both conditions are kept; with nGrpnum 7 and nAdrnum 12 the values are "
            ' = 7" and " = 12".
            ReDim Preserve arrWhere(nCount)
            arrWhere(nCount).Name = "Agmnum"
            arrWhere(nCount).Value = " = " & nGrpnum
            nCount += 1
            ReDim Preserve arrWhere(nCount)
            arrWhere(nCount).Name = "Agmname"
            arrWhere(nCount).Value = " = " & nAdrnum
            BLLDF.DeleteData(1, "MLA004", arrWhere)
        End If
    End Sub

End Class
