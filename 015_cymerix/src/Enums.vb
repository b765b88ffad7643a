Option Strict Off
Option Explicit On

''' <summary>
''' Value type codes of CreateutField.SetSQLFields: 0 number, 1 text, 3 Boolean. DecimalType is
''' passed with the Bank Payment check box, a BIT column.
''' </summary>
Public Enum InputType
    NumericType = 0
    StringType = 1
    DecimalType = 3
End Enum

''' <summary>
''' Value type codes of CreateutField.SetSQLFields: 0 number, 1 text, 2 date.
''' </summary>
Public Enum eFieldType
    NumberInt = 0
    NumberDouble = 0
    NumberCharacter = 1
    [Date] = 2
End Enum

''' <summary>
''' Value type codes of CreateutField.SetSQLFields: 0 number, 1 text, 2 date, 3 Boolean.
''' </summary>
Public Enum eFType
    NumberFieldType = 0
    CharFieldType = 1
    DateFieldType = 2
    BooleanFieldType = 3
End Enum

''' <summary>
''' Value type codes of CreateutField.SetSQLFields: 1 text, 2 date, 3 Boolean.
''' </summary>
Public Enum FieldTypes
    CharField = 1
    DateField = 2
    BooleanField = 3
End Enum

''' <summary>
''' FindADORecord arguments in frmSingleBooking: eCompany_Specific is procedure type 0 (a SELECT on
''' the table) and the main catalog slot 0 (Currencies); eSystem_Database is the company catalog
''' slot 1 (MLG001, MLG004, BookingGroups, StandardText).
''' </summary>
Public Enum DBAccess
    eCompany_Specific = 0
    eSystem_Database = 1
End Enum

''' <summary>
''' Ledger grid column indexes that GLDataFunctions.Sort holds, as in CreateSQLLedgerA3.
''' </summary>
Public Enum e_GLFilterSort
    stLedgerAcctNumOpp = 0
    stLedgerDocNum = 3
    stLedgerGroup = 4
    stLedgerDocdate = 5
    stLedgerDesc = 6
    stLedgerAmtD = 7
    stLedgerAmtC = 8
    stLedgerFCC = 10
    stLedgerFCER = 11
    stLedgerAmtFC = 12
End Enum

''' <summary>
''' Column that ReturnCode returns: 0 Code, 2 Category.
''' </summary>
Public Enum enumCodeBox
    MainAccount = 0
    CostObject = 2
End Enum

''' <summary>
''' Message numbers of g_Messages.ShowMessage.
''' </summary>
Public Enum ENUM_MSG
    g_nMSGDelete = 6
End Enum

''' <summary>
''' nProcedureType of FindADORecord: 0 selects from the table.
''' </summary>
Public Enum ADOQueryType
    OR4ID = 0
End Enum

''' <summary>
''' GLR report numbers of GetReportFilename and LoadReportArrays* in BookYearEnd_SQL, as in
''' BookYearEnd_Access.
''' </summary>
Public Enum eReportPath
    rptYearend1 = 1
    rptYearend2 = 2
    rptGLJournal = 3
    rptRLedger = 24
End Enum

''' <summary>
''' g_nLangNr in the year-end unbalanced report: 1 loads the English arrays, 4 LoadReportArrays1,
''' as in the sibling reports.
''' </summary>
Public Enum eLanguage
    ENGLISH_INTL = 1
    FRENCH = 2
    SPANISH = 3
    SWEDISH = 4
    GERMAN = 5
    ESTONIAN = 6
End Enum

''' <summary>
''' sReportVars rows of the GL report titles: the unbalanced-vouchers title (as in ShowUnbalanced).
''' </summary>
Public Enum eGLVarsMonthly
    YEBalance_rep = 63
End Enum
