''' <summary>
''' Value type codes of CreateutField.SetSQLFields: 1 text, 2 date.
''' </summary>
Public Enum FieldType
    StringType = 1
    DateType = 2
End Enum
