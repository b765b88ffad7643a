Option Strict Off
Option Explicit On

' The names below are used unqualified by the table and structure classes of this part. Each names
' either a database engine, as held in g_nDatabaseType (0 the file database, 1 SQL Server), or a
' connection slot of DatabaseFunctionBL (0 main, 1 company, 2 temp, 3 linked).

' Engines.
Friend Enum DatabaseType
    Access = 0
    SQLServer = 1
    dbtAccess = 0
    dbtSQLServer = 1
    DT_MSACCESS = 0
    DT_SQLSERVER = 1
    ' Passed as the slot of the stock tables, and compared with the engine to skip SQL Server.
    DT_MIVELOR = 1
End Enum

Friend Enum enumDatabaseType
    Access = 0
    SQLServer = 1
    dtAccess = 0
    dtSQLServer = 1
End Enum

Friend Enum DatabaseTypes
    Access = 0
    SQLServer = 1
End Enum

Friend Enum eDatabases
    isMicrosoftAccess = 0
    isMicrosoftSQLServer = 1
End Enum

Friend Enum DatabaseTypeEnum
    DBTYP_MSACCESS = 0
End Enum

Friend Enum CurrType
    dtUSERTYPEAccess = 0
End Enum

' RDOENGINE is the file database; SQLSERVER is also passed as the company slot.
Friend Enum DatabaseTypeConstants
    RDOENGINE = 0
    SQLSERVER = 1
End Enum

' ACCESS and SQLSERVER are engines; MIVELOR is the company slot.
Friend Enum workstationType
    ACCESS = 0
    SQLSERVER = 1
    MIVELOR = 1
End Enum

' Connection slots.
Friend Enum DBAccessType
    DBAccessCT = 0
End Enum

Friend Enum TableName
    eMLA001Imp = 1
End Enum

Friend Enum ModuleEnums
    DATABASECONNECTION = 1
End Enum

Friend Enum ExecuteSQLMode
    NotDefined = 1
End Enum

Friend Enum DataAccessType
    Admin = 1
End Enum

Friend Enum enumExecuteType
    ExecuteNonQuery = 1
End Enum

Friend Enum enumDatabaseUsed
    AccessDB = 1
End Enum

Friend Enum TransactionTypes
    ttADO_DAT = 1
End Enum

Friend Enum SQLQueryType
    NoSelect = 1
End Enum

Friend Enum ePARA_TYP
    PT_SQLSTRING = 1
End Enum

Friend Enum DatabaseAccess
    SQLexecute = 1
End Enum

Friend Enum DBConnection
    Current = 1
End Enum

Friend Enum DatabaseFunction
    conStocks = 1
End Enum

Friend Enum e_ConnectionString
    casambi = 1
End Enum

Friend Enum Process
    ePurgeProcessing = 1
End Enum

Friend Class CTSadoDatabase
    Public Enum DatabaseTypes
        CTS_ACCESS = 0
        CTS_SQLServer = 1
    End Enum
    Public Enum QueryType
        nRunQuery = 1
    End Enum
End Class

Friend Class Declares
    Public Enum Database
        Internal = 1
    End Enum
End Class

Friend Class innEnums
    Public Enum Databases
        Company = 1
    End Enum
    ' The nDType codes of quanoNex.CreateutField.SetSQLFields.
    Public Enum enuDataTypes
        dtnumeric = 0
        dttext = 1
        dtcheck = 3
    End Enum
    Public Enum databaseType
        cPROCEDUREDSQL = 1
    End Enum
End Class

' The nDType codes of quanoNex.CreateutField.SetSQLFields.
Friend Enum DataType
    NUMERIC_FIELD = 0
    CHARACTER_FIELD = 1
End Enum

' Module number whose class makes the temporary table (7, the booking module).
Friend Enum eTableNr
    VFLG01 = 7
End Enum

' Step1_CorrectSplit returns 0 when it did nothing.
Friend Enum BKTRANModified
    NoFixNeeded = 0
End Enum

Partial Public Class ctsGL
    ' Slots, in ctsGL.MLG003AndSupport.
    Private Enum eDataBaseType
        isCompanyDB = 1
        isTempDB = 2
    End Enum
End Class

Partial Public Class ctsSalary
    ' In ctsSalary.TblStruc35To50: DAO is the file database engine, ADO the company slot. Kept in the class,
    ' where they come before the namespace DAO.
    Private Const DAO As Integer = 0
    Private Const ADO As Integer = 1
End Class

Friend Module bradeZoConstants

    ' Engines.
    Public Const DB_MSACCESS As Integer = 0
    Public Const DBTYPE_ACCESS As Integer = 0
    ' Compared with the engine for SQL Server and passed as the company slot.
    Public Const DBTYPE_IBSDB As Integer = 1

    ' Slots.
    Public Const DBTYPE_MASTER As Integer = 0
    Public Const company As Integer = 1
    Public Const First As Integer = 1

    ' Catalogs and table numbers of ctGL.GetTableNames, numbered from 1 in the order listed there.
    Public Const inntDBMivelor As Integer = 0
    Public Const inntDBCompany As Integer = 1

    Public Const inntCDB_CTF As Integer = 1
    Public Const inntCDB_MLB001 As Integer = 2
    Public Const inntCDB_Formats As Integer = 3
    Public Const inntCDB_MLF010 As Integer = 4
    Public Const inntCDB_Currencies As Integer = 5
    Public Const inntCDB_User As Integer = 6

    Public Const CDB_MLCTF As Integer = 1
    Public Const CDB_MLG000 As Integer = 2
    Public Const CDB_MLG001 As Integer = 3
    Public Const CDB_MLG002 As Integer = 4
    Public Const CDB_MLG003 As Integer = 5
    Public Const CDB_MLG004 As Integer = 6
    Public Const CDB_MLG005 As Integer = 7
    Public Const CDB_MLG005T As Integer = 8
    Public Const CDB_MLG010 As Integer = 9
    Public Const CDB_StandardText As Integer = 10
    Public Const CDB_Temp As Integer = 11
    Public Const CDB_Reports As Integer = 12
    Public Const CDB_FilterDef As Integer = 13
    Public Const CDB_SortDef As Integer = 14
    Public Const CDB_BookingGroups As Integer = 15
    Public Const CDB_MLF010 As Integer = 16
    Public Const CDB_Budget As Integer = 17
    Public Const CDB_MLB002 As Integer = 18
    Public Const CDB_MLB003 As Integer = 19
    Public Const CDB_ChartCategories As Integer = 20
    Public Const CDB_ChartofAccounts As Integer = 21
    Public Const CDB_VAT_ID_swiss As Integer = 22
    Public Const CDB_ReportNames As Integer = 23
    Public Const CDB_CostSharing As Integer = 24
    Public Const CDB_RecurBooking As Integer = 25
    Public Const CDB_RecurBookStanding As Integer = 26
    Public Const CDB_RecurForBooking As Integer = 27
    Public Const CDB_BookingTemplates As Integer = 28
    Public Const CDB_BookingTempSingle As Integer = 29
    Public Const CDB_MLGAccountsF As Integer = 30
    Public Const CDB_MLGCodesF As Integer = 31
    Public Const CDB_MLGATCtype As Integer = 32
    Public Const CDB_MLGATCe As Integer = 33
    Public Const CDB_MLGATC As Integer = 34
    Public Const CDB_MLGCostLinking As Integer = 35

    ' Field types, as the codes that DatabaseFunctionBL.CreateTable turns into columns: 3 LONG,
    ' 5 DOUBLE, 7 DATE. It has no currency type, so amounts are DOUBLE.
    Public Const dbLong As Integer = 3
    Public Const dbDouble As Integer = 5
    Public Const dbDate As Integer = 7
    Public Const adCurrency As Integer = 5

    ' The nDType codes of quanoNex.CreateutField.SetSQLFields: 0 number, 1 text, 2 date, 3 yes/no.
    Public Const FieldTypeDecimal As Short = 0
    Public Const FieldTypeSUP As Short = 1
    Public Const SQL_INSERT As Short = 1
    Public Const FieldTypelngDateTime As Short = 2
    Public Const FieldTypeLogical As Short = 3

End Module
