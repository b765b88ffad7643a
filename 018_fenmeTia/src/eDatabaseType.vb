Option Strict Off
Option Explicit On

''' <summary>
''' The database engine, and the company slot passed to the data layer's Execute calls.
''' </summary>
Public Enum eDatabaseType
    Access = 0
    SQLServer = 1
    MLG = 1
End Enum
