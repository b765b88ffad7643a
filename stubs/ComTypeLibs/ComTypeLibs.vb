' Stands in for two Windows COM type libraries that are not available here: ADODB (Microsoft
' ActiveX Data Objects) and DAO (Data Access Objects). Only the DataTypeEnum members that the
' table definitions in 007_bradeZo name are given, with the numeric values the type libraries
' publish for them.

Namespace ADODB

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adDouble = 5
        adDate = 7
        adBoolean = 11
        adWChar = 130
    End Enum

End Namespace

Namespace DAO

    Public Enum DataTypeEnum
        dbInteger = 3
    End Enum

End Namespace
