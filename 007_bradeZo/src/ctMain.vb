' Builds in-memory table definitions (name, typed columns, lengths, indexes) for eight tables and
' hands each one to DatabaseFunctionBL.CreateTable under DBAccessCT. GetTableNames turns a number
' 1 to 8 into a table name, and CreateMainTable takes that name, fills the matching TableType
' field through a private builder, then passes the field on. A caller can therefore walk the
' numbers and create each table in turn. The builders and the create call share the class fields,
' and the InnLogs builder reuses the CTF field. Errors are swallowed almost everywhere, so a
' failure shows only as an empty name or a False result.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports melraNo.innGlobal
Imports fennoNex


Public Class ctMain
    ''' <summary>
    ''' Set once in the constructor and used by InitDB and CreateMainTable. If the
    ''' DatabaseFunctionBL constructor throws, the exception is swallowed and this stays Nothing, so
    ''' any later call through it raises NullReferenceException.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing

    ''' <summary>
    ''' Each TableType field holds the definition built by its own builder. It is filled only when
    ''' CreateMainTable asks for that table, and it is rebuilt from scratch on every request.
    ''' </summary>
    Private CTF As TableType          'Codetext
    Private OffMLCTF As TableType     'Codetext , Offerte Vorlagen
    Private OffReport_Names As TableType     'Offerte-Daten-Struktur
    Private OffReport_Names1 As TableType     'Offerte-Daten-Struktur Sprache
    Private MLB001 As TableType
    Private FinancialHandle As TableType
    Private SalesHandle As TableType
    ''' <summary>
    ''' Numeric column type codes stored in each field's Type. MainMLB001, MainFinancialHandle and
    ''' MainSalesHandle write the raw numbers instead, for example 130 for adWChar, 3 for adInteger,
    ''' 11 for adBoolean, 5 for adDouble and 2 for adSmallInt.
    ''' </summary>
    Private Const adWChar = 130
    Private Const adDate = 7
    Private Const adBoolean = 11
    Private Const adDouble = 5
    Private Const adSmallInt = 2
    Private Const adInteger = 3
    Private Const adLongVarWChar = 203

    ''' <summary>
    ''' nDatabaseType is passed straight to DatabaseFunctionBL, and this class does not read it
    ''' anywhere else.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short)
        MyBase.New()

        Try
            BLLDF = New DatabaseFunctionBL(nDatabaseType)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub InitDB(ByVal nWhat As Short,
                      ByVal Factory As Integer,
                      ByVal g_sServer As String,
                      ByVal g_sCatalog As String,
                      ByVal g_sLoginName As String,
                      ByVal g_sPassword As String,
                      ByVal g_bWindowsAuthentication As Boolean)

        ' Forwards every connection setting unchanged. No Try block wraps this call, so unlike the
        ' other methods, errors from the business layer reach the caller.
        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

    End Sub

    ''' <summary>
    ''' Only nWhatMDB = 0 is mapped. Any other value, or a table number outside 1 to 8, returns "".
    ''' For example, GetTableNames(0, 5) returns "InnLogs", which CreateMainTable accepts.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String

        ' Preset so the function still returns "" when the outer Select matches no case or when an
        ' exception is swallowed.
        GetTableNames = ""

        Try
            Select Case nWhatMDB
                Case 0
                    Select Case nWhatTable
                        Case 1
                            ' These strings must match the Case labels in CreateMainTable exactly,
                            ' because the string Select there compares case-sensitively under the
                            ' default Option Compare Binary.
                            GetTableNames = "CTF"
                        Case 2
                            GetTableNames = "MLB001"
                        Case 3
                            GetTableNames = "FinancialHandle"
                        Case 4
                            GetTableNames = "SalesHandle"
                        Case 5
                            GetTableNames = "InnLogs"
                        Case 6
                            GetTableNames = "OffMLCTF"
                        Case 7
                            GetTableNames = "OffReport_Names"
                        Case 8
                            GetTableNames = "OffReport_Names1"
                        Case Else
                            GetTableNames = ""
                    End Select
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the Boolean from CreateTable for a known name. An unknown name, or an exception from
    ''' a builder or from CreateTable, leaves the default False.
    ''' </summary>
    Public Function CreateMainTable(ByVal sTable As String) As Boolean
        Try
            ' Every branch follows the same order: the builder must run first, because CreateTable
            ' receives the field the builder has just reset and filled.
            Select Case sTable
                Case "CTF"
                    MainCTF()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, CTF)

                Case "MLB001"
                    MainMLB001()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, MLB001)

                Case "FinancialHandle"
                    MainFinancialHandle()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, FinancialHandle)

                Case "SalesHandle"
                    MainSalesHandle()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, SalesHandle)

                Case "InnLogs"
                    ' MainInnLogs writes its definition into the CTF field, so CTF is the right
                    ' argument here. After this call, CTF describes InnLogs until a later "CTF"
                    ' request rebuilds it with MainCTF.
                    MainInnLogs()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, CTF)

                Case "OffMLCTF"
                    MakeOffMLCTF()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, OffMLCTF)

                Case "OffReport_Names"
                    MakeOffReport_Names()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, OffReport_Names)

                Case "OffReport_Names1"
                    MakeOffReport_Names1()
                    CreateMainTable = BLLDF.CreateTable(DBAccessType.DBAccessCT, OffReport_Names1)

            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Codetext table with two fixed-length text columns. Code (6 characters) is the single-column
    ''' primary key, and Text holds up to 250 characters.
    ''' </summary>
    Private Sub MainCTF()
        Try
            'Codetext
            ReDim CTF.Fields(1)
            ' ReDim without Preserve allocates new arrays, which drops any earlier definition left
            ' in CTF, such as the InnLogs columns.
            ReDim CTF.Indexes(0)
            ' A one-element Fields array gives a single-column key. Its only entry is set to Code
            ' below.
            ReDim CTF.Indexes(0).Fields(0)
            CTF.Name = "CTF"

            CTF.Fields(0).Name = "Code"
            CTF.Fields(0).Type = adWChar
            CTF.Fields(0).Len = 6

            CTF.Fields(1).Name = "Text"
            CTF.Fields(1).Type = adWChar
            CTF.Fields(1).Len = 250

            CTF.Indexes(0).Name = "PrimaryKey"
            CTF.Indexes(0).Fields(0).Name = "Code"
            CTF.Indexes(0).PrimaryKey = True
            CTF.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Same layout as CTF plus a third column, Text1, of long text (adLongVarWChar). No length is
    ''' set for Text1, whereas the two fixed-length columns are given 6 and 250.
    ''' </summary>
    Private Sub MakeOffMLCTF()
        Try
            ReDim OffMLCTF.Fields(2)
            ReDim OffMLCTF.Indexes(0)
            ReDim OffMLCTF.Indexes(0).Fields(0)
            ' The table is created under this Name value, "offMLCTF", and not under the "OffMLCTF"
            ' key that CreateMainTable matches on.
            OffMLCTF.Name = "offMLCTF"

            OffMLCTF.Fields(0).Name = "Code"
            OffMLCTF.Fields(0).Type = adWChar
            OffMLCTF.Fields(0).Len = 6

            OffMLCTF.Fields(1).Name = "Text"
            OffMLCTF.Fields(1).Type = adWChar
            OffMLCTF.Fields(1).Len = 250

            OffMLCTF.Fields(2).Name = "Text1"
            OffMLCTF.Fields(2).Type = adLongVarWChar


            OffMLCTF.Indexes(0).Name = "PrimaryKey"
            OffMLCTF.Indexes(0).Fields(0).Name = "Code"
            OffMLCTF.Indexes(0).PrimaryKey = True

            OffMLCTF.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Language variant of the report-name table. It has the same first eighteen columns as
    ''' OffReport_Names, except that Remarks is long text instead of 50 characters. It then adds
    ''' Group and three 50-character title columns, making 22 columns in all.
    ''' </summary>
    Private Sub MakeOffReport_Names1()
        ' With Resume Next, a failing assignment is skipped and filling continues, so CreateTable
        ' may still receive a partly filled definition. The Try-based builders stop at the first
        ' error instead.
        On Error Resume Next

        ' An upper bound of 21 gives 22 columns, indexes 0 through 21. Every index assigned below
        ' must stay within this bound.
        ReDim OffReport_Names1.Fields(21)
        ReDim OffReport_Names1.Indexes(2)
        ' The primary-key index has three key fields. The other two indexes each cover one column.
        ReDim OffReport_Names1.Indexes(0).Fields(2)
        ReDim OffReport_Names1.Indexes(1).Fields(0)
        ReDim OffReport_Names1.Indexes(2).Fields(0)
        OffReport_Names1.Name = "OffReport_Names1"

        OffReport_Names1.Fields(0).Name = "Module"
        OffReport_Names1.Fields(0).Type = adSmallInt

        OffReport_Names1.Fields(1).Name = "Report"
        OffReport_Names1.Fields(1).Type = adSmallInt

        OffReport_Names1.Fields(2).Name = "Key"
        OffReport_Names1.Fields(2).Type = adInteger
        ' Key is an auto-increment integer, but it is still part of the composite key. Rows are
        ' therefore identified by Module, Report and Key together.
        OffReport_Names1.Fields(2).AuotoInc = True

        OffReport_Names1.Fields(3).Name = "Name"
        OffReport_Names1.Fields(3).Type = adWChar
        OffReport_Names1.Fields(3).Len = 50

        OffReport_Names1.Fields(4).Name = "Path"
        OffReport_Names1.Fields(4).Type = adWChar
        OffReport_Names1.Fields(4).Len = 250

        OffReport_Names1.Fields(5).Name = "Filename"
        OffReport_Names1.Fields(5).Type = adWChar
        OffReport_Names1.Fields(5).Len = 150

        OffReport_Names1.Fields(6).Name = "Remarks"
        ' Long text, so no Len is set. The matching column in OffReport_Names is a fixed 50
        ' characters.
        OffReport_Names1.Fields(6).Type = adLongVarWChar

        OffReport_Names1.Fields(7).Name = "Default"
        OffReport_Names1.Fields(7).Type = adBoolean

        OffReport_Names1.Fields(8).Name = "Copies"
        OffReport_Names1.Fields(8).Type = adSmallInt

        OffReport_Names1.Fields(9).Name = "UseSelectedPrinter"
        OffReport_Names1.Fields(9).Type = adBoolean

        OffReport_Names1.Fields(10).Name = "Date Entered"
        OffReport_Names1.Fields(10).Type = adDate

        OffReport_Names1.Fields(11).Name = "Entered By"
        OffReport_Names1.Fields(11).Type = adWChar
        OffReport_Names1.Fields(11).Len = 10

        OffReport_Names1.Fields(12).Name = "Date Updated"
        OffReport_Names1.Fields(12).Type = adDate

        OffReport_Names1.Fields(13).Name = "Updated By"
        OffReport_Names1.Fields(13).Type = adWChar
        OffReport_Names1.Fields(13).Len = 10

        'added for Rainbow printer
        OffReport_Names1.Fields(14).Name = "bUsePrinter2"
        OffReport_Names1.Fields(14).Type = adBoolean

        OffReport_Names1.Fields(15).Name = "Originale"
        OffReport_Names1.Fields(15).Type = adInteger

        OffReport_Names1.Fields(16).Name = "Kopien"
        OffReport_Names1.Fields(16).Type = adInteger

        OffReport_Names1.Fields(17).Name = "DocType"
        OffReport_Names1.Fields(17).Type = adWChar
        OffReport_Names1.Fields(17).Len = 2

        ' From here on, the columns exist only in this variant and not in OffReport_Names.
        OffReport_Names1.Fields(18).Name = "Group"
        OffReport_Names1.Fields(18).Type = adInteger

        OffReport_Names1.Fields(19).Name = "Title 1"
        OffReport_Names1.Fields(19).Type = adWChar
        OffReport_Names1.Fields(19).Len = 50

        OffReport_Names1.Fields(20).Name = "Title 2"
        OffReport_Names1.Fields(20).Type = adWChar
        OffReport_Names1.Fields(20).Len = 50

        OffReport_Names1.Fields(21).Name = "Title 3"
        OffReport_Names1.Fields(21).Type = adWChar
        OffReport_Names1.Fields(21).Len = 50

        OffReport_Names1.Indexes(0).Name = "PrimaryKey"
        OffReport_Names1.Indexes(0).Fields(0).Name = "Module"
        OffReport_Names1.Indexes(0).Fields(1).Name = "Report"
        OffReport_Names1.Indexes(0).Fields(2).Name = "Key"
        OffReport_Names1.Indexes(0).PrimaryKey = True

        ' Secondary indexes on Name and on Filename are marked non-primary. No uniqueness flag is
        ' set on either.
        OffReport_Names1.Indexes(1).Name = "NameKey"
        OffReport_Names1.Indexes(1).Fields(0).Name = "Name"
        OffReport_Names1.Indexes(1).PrimaryKey = False

        OffReport_Names1.Indexes(2).Name = "FilenameKey"
        OffReport_Names1.Indexes(2).Fields(0).Name = "Filename"
        OffReport_Names1.Indexes(2).PrimaryKey = False

        OffReport_Names1.SetDefault = False

    End Sub
    ''' <summary>
    ''' Base report-name table with 18 columns (upper bound 17). It uses the same key and index
    ''' layout as OffReport_Names1, which shares the first 18 column names.
    ''' </summary>
    Private Sub MakeOffReport_Names()
        On Error Resume Next

        ' Indexes(2) creates three index slots: the primary key plus the NameKey and FilenameKey
        ' secondary indexes.
        ReDim OffReport_Names.Fields(17)
        ReDim OffReport_Names.Indexes(2)
        ReDim OffReport_Names.Indexes(0).Fields(2)
        ReDim OffReport_Names.Indexes(1).Fields(0)
        ReDim OffReport_Names.Indexes(2).Fields(0)
        OffReport_Names.Name = "OffReport_Names"

        OffReport_Names.Fields(0).Name = "Module"
        OffReport_Names.Fields(0).Type = adSmallInt

        OffReport_Names.Fields(1).Name = "Report"
        OffReport_Names.Fields(1).Type = adSmallInt

        OffReport_Names.Fields(2).Name = "Key"
        OffReport_Names.Fields(2).Type = adInteger
        OffReport_Names.Fields(2).AuotoInc = True

        OffReport_Names.Fields(3).Name = "Name"
        OffReport_Names.Fields(3).Type = adWChar
        OffReport_Names.Fields(3).Len = 50

        OffReport_Names.Fields(4).Name = "Path"
        OffReport_Names.Fields(4).Type = adWChar
        OffReport_Names.Fields(4).Len = 250

        OffReport_Names.Fields(5).Name = "Filename"
        OffReport_Names.Fields(5).Type = adWChar
        OffReport_Names.Fields(5).Len = 150

        OffReport_Names.Fields(6).Name = "Remarks"
        ' 50 characters here, where OffReport_Names1 stores Remarks as unbounded long text.
        OffReport_Names.Fields(6).Type = adWChar
        OffReport_Names.Fields(6).Len = 50

        OffReport_Names.Fields(7).Name = "Default"
        OffReport_Names.Fields(7).Type = adBoolean

        OffReport_Names.Fields(8).Name = "Copies"
        OffReport_Names.Fields(8).Type = adSmallInt

        OffReport_Names.Fields(9).Name = "UseSelectedPrinter"
        OffReport_Names.Fields(9).Type = adBoolean

        OffReport_Names.Fields(10).Name = "Date Entered"
        OffReport_Names.Fields(10).Type = adDate

        OffReport_Names.Fields(11).Name = "Entered By"
        OffReport_Names.Fields(11).Type = adWChar
        OffReport_Names.Fields(11).Len = 10

        OffReport_Names.Fields(12).Name = "Date Updated"
        OffReport_Names.Fields(12).Type = adDate

        OffReport_Names.Fields(13).Name = "Updated By"
        OffReport_Names.Fields(13).Type = adWChar
        OffReport_Names.Fields(13).Len = 10

        'added for Rainbow printer
        OffReport_Names.Fields(14).Name = "bUsePrinter2"
        OffReport_Names.Fields(14).Type = adBoolean

        OffReport_Names.Fields(15).Name = "Originale"
        OffReport_Names.Fields(15).Type = adInteger

        OffReport_Names.Fields(16).Name = "Kopien"
        OffReport_Names.Fields(16).Type = adInteger

        OffReport_Names.Fields(17).Name = "DocType"
        OffReport_Names.Fields(17).Type = adWChar
        OffReport_Names.Fields(17).Len = 2

        ' The composite key is Module, Report, Key, with the auto-increment Key listed last.
        OffReport_Names.Indexes(0).Name = "PrimaryKey"
        OffReport_Names.Indexes(0).Fields(0).Name = "Module"
        OffReport_Names.Indexes(0).Fields(1).Name = "Report"
        OffReport_Names.Indexes(0).Fields(2).Name = "Key"
        OffReport_Names.Indexes(0).PrimaryKey = True

        OffReport_Names.Indexes(1).Name = "NameKey"
        OffReport_Names.Indexes(1).Fields(0).Name = "Name"
        OffReport_Names.Indexes(1).PrimaryKey = False

        OffReport_Names.Indexes(2).Name = "FilenameKey"
        OffReport_Names.Indexes(2).Fields(0).Name = "Filename"
        OffReport_Names.Indexes(2).PrimaryKey = False

        OffReport_Names.SetDefault = False

    End Sub
    ''' <summary>
    ''' Single wide table of 44 columns (upper bound 43) that uses the raw type numbers. Most
    ''' columns are fixed-length text, with a few integer, Boolean, double and small-integer
    ''' columns.
    ''' </summary>
    Private Sub MainMLB001()
        Try
            ReDim MLB001.Fields(43)
            ' An upper bound of -1 makes an empty Indexes array, so this table is defined with no
            ' index and no primary key.
            ReDim MLB001.Indexes(-1)

            MLB001.Name = "MLB001"

            MLB001.Fields(0).Name = "Cpyaddr1"
            MLB001.Fields(0).Type = 130
            MLB001.Fields(0).Len = 30

            MLB001.Fields(1).Name = "Cpyaddr2"
            MLB001.Fields(1).Type = 130
            MLB001.Fields(1).Len = 30

            MLB001.Fields(2).Name = "Cpyaddr3"
            MLB001.Fields(2).Type = 130
            MLB001.Fields(2).Len = 30

            MLB001.Fields(3).Name = "Cpyaddr4"
            MLB001.Fields(3).Type = 130
            MLB001.Fields(3).Len = 30

            MLB001.Fields(4).Name = "CpyAdvAccount"
            MLB001.Fields(4).Type = 130
            MLB001.Fields(4).Len = 10

            MLB001.Fields(5).Name = "CpyBCNr"
            MLB001.Fields(5).Type = 3

            MLB001.Fields(6).Name = "CpyBESR"
            MLB001.Fields(6).Type = 11

            MLB001.Fields(7).Name = "Cpycellu"
            MLB001.Fields(7).Type = 130
            MLB001.Fields(7).Len = 20

            MLB001.Fields(8).Name = "Cpycomm1"
            MLB001.Fields(8).Type = 130
            MLB001.Fields(8).Len = 30

            MLB001.Fields(9).Name = "Cpycomm10"
            MLB001.Fields(9).Type = 130
            MLB001.Fields(9).Len = 30

            MLB001.Fields(10).Name = "Cpycomm2"
            MLB001.Fields(10).Type = 130
            MLB001.Fields(10).Len = 30

            MLB001.Fields(11).Name = "Cpycomm3"
            MLB001.Fields(11).Type = 130
            MLB001.Fields(11).Len = 30

            MLB001.Fields(12).Name = "Cpycomm4"
            MLB001.Fields(12).Type = 130
            MLB001.Fields(12).Len = 30

            MLB001.Fields(13).Name = "Cpycomm5"
            MLB001.Fields(13).Type = 130
            MLB001.Fields(13).Len = 30

            MLB001.Fields(14).Name = "Cpycomm6"
            MLB001.Fields(14).Type = 130
            MLB001.Fields(14).Len = 30

            MLB001.Fields(15).Name = "Cpycomm7"
            MLB001.Fields(15).Type = 130
            MLB001.Fields(15).Len = 30

            MLB001.Fields(16).Name = "Cpycomm8"
            MLB001.Fields(16).Type = 130
            MLB001.Fields(16).Len = 30

            MLB001.Fields(17).Name = "Cpycomm9"
            MLB001.Fields(17).Type = 130
            MLB001.Fields(17).Len = 30

            MLB001.Fields(18).Name = "Cpycount"
            MLB001.Fields(18).Type = 130
            MLB001.Fields(18).Len = 3

            MLB001.Fields(19).Name = "CpyDiscAccount"
            MLB001.Fields(19).Type = 130
            MLB001.Fields(19).Len = 10

            MLB001.Fields(20).Name = "CpyDTAid"
            MLB001.Fields(20).Type = 130
            MLB001.Fields(20).Len = 5

            MLB001.Fields(21).Name = "CpyEnableDTA"
            MLB001.Fields(21).Type = 11

            MLB001.Fields(22).Name = "CpyEnableESR"
            MLB001.Fields(22).Type = 11

            MLB001.Fields(23).Name = "CpyESRAccount"
            MLB001.Fields(23).Type = 130
            MLB001.Fields(23).Len = 10

            MLB001.Fields(24).Name = "CpyESRP"
            MLB001.Fields(24).Type = 11

            MLB001.Fields(25).Name = "Cpyfax"
            MLB001.Fields(25).Type = 130
            MLB001.Fields(25).Len = 20

            MLB001.Fields(26).Name = "Cpymdb"
            MLB001.Fields(26).Type = 130
            MLB001.Fields(26).Len = 250

            MLB001.Fields(27).Name = "Cpyname"
            MLB001.Fields(27).Type = 130
            MLB001.Fields(27).Len = 30

            ' Cpynum is the only auto-increment column here, yet it is not declared as a key
            ' because the Indexes array is empty.
            MLB001.Fields(28).Name = "Cpynum"
            MLB001.Fields(28).Type = 3
            MLB001.Fields(28).AuotoInc = True

            MLB001.Fields(29).Name = "Cpypager"
            MLB001.Fields(29).Type = 130
            MLB001.Fields(29).Len = 20

            MLB001.Fields(30).Name = "Cpypaswr"
            MLB001.Fields(30).Type = 130
            MLB001.Fields(30).Len = 10

            MLB001.Fields(31).Name = "Cpyphone"
            MLB001.Fields(31).Type = 130
            MLB001.Fields(31).Len = 20

            MLB001.Fields(32).Name = "Cpyplace"
            MLB001.Fields(32).Type = 130
            MLB001.Fields(32).Len = 25

            MLB001.Fields(33).Name = "Cpyshon"
            MLB001.Fields(33).Type = 130
            MLB001.Fields(33).Len = 10

            MLB001.Fields(34).Name = "Cpytelex"
            MLB001.Fields(34).Type = 130
            MLB001.Fields(34).Len = 20

            MLB001.Fields(35).Name = "CpyTNNr"
            MLB001.Fields(35).Type = 3

            MLB001.Fields(36).Name = "CpyTolAmount"
            ' Type 5 (adDouble) is used only in this table, for CpyTolAmount.
            MLB001.Fields(36).Type = 5


            MLB001.Fields(37).Name = "CpyTolDays"
            MLB001.Fields(37).Type = 2

            MLB001.Fields(38).Name = "CpyTrusteeExprtDone"
            MLB001.Fields(38).Type = 11

            MLB001.Fields(39).Name = "CpyUseExchMLF010"
            MLB001.Fields(39).Type = 11

            MLB001.Fields(40).Name = "CpyVATOnPayment"
            MLB001.Fields(40).Type = 11

            MLB001.Fields(41).Name = "Cpyvesr5digit"
            MLB001.Fields(41).Type = 11

            MLB001.Fields(42).Name = "CpyVESRNr"
            MLB001.Fields(42).Type = 130
            MLB001.Fields(42).Len = 11

            MLB001.Fields(43).Name = "Cpyzipc"
            MLB001.Fields(43).Type = 130
            MLB001.Fields(43).Len = 6

            ' This is the only builder that sets SetDefault to True. CTF, InnLogs and the Off
            ' tables set it to False, and the two Handle tables leave it unset.
            MLB001.SetDefault = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Two-column table holding a 30-character PCName and an integer Handle. No Indexes array is
    ''' allocated and SetDefault is not assigned, so both keep whatever the field already held.
    ''' </summary>
    Private Sub MainFinancialHandle()
        Try
            ReDim FinancialHandle.Fields(1)

            FinancialHandle.Name = "FinancialHandle"

            'PCName
            FinancialHandle.Fields(0).Name = "PCName"
            FinancialHandle.Fields(0).Type = 130
            FinancialHandle.Fields(0).Len = 30

            FinancialHandle.Fields(1).Name = "Handle"
            FinancialHandle.Fields(1).Type = 3

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same two-column layout as FinancialHandle, built into its own field under the name
    ''' SalesHandle.
    ''' </summary>
    Private Sub MainSalesHandle()
        Try
            ReDim SalesHandle.Fields(1)

            SalesHandle.Name = "SalesHandle"

            'PCName
            SalesHandle.Fields(0).Name = "PCName"
            SalesHandle.Fields(0).Type = 130
            SalesHandle.Fields(0).Len = 30

            SalesHandle.Fields(1).Name = "Handle"
            SalesHandle.Fields(1).Type = 3

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the InnLogs table inside the CTF field, replacing the Codetext definition. Its five
    ''' columns are Nr, Date, Text (250 characters), Mode and User (10 characters).
    ''' </summary>
    Private Sub MainInnLogs()    'History
        Try
            'InnLogs
            ReDim CTF.Fields(4)
            ' One index of two fields, filled below with Nr and Mode.
            ReDim CTF.Indexes(0)
            ReDim CTF.Indexes(0).Fields(1)
            CTF.Name = "InnLogs"

            CTF.Fields(0).Name = "Nr"
            CTF.Fields(0).Type = adInteger

            CTF.Fields(1).Name = "Date"
            CTF.Fields(1).Type = adDate

            CTF.Fields(2).Name = "Text"
            CTF.Fields(2).Type = adWChar
            CTF.Fields(2).Len = 250

            CTF.Fields(3).Name = "Mode"
            CTF.Fields(3).Type = adInteger

            CTF.Fields(4).Name = "User"
            CTF.Fields(4).Type = adWChar
            CTF.Fields(4).Len = 10

            ' ModeNrKey is marked non-primary, so InnLogs is defined without a primary key. Nr is
            ' a plain integer, not auto-increment.
            CTF.Indexes(0).Name = "ModeNrKey"
            CTF.Indexes(0).Fields(0).Name = "Nr"
            CTF.Indexes(0).Fields(1).Name = "Mode"
            CTF.Indexes(0).PrimaryKey = False
            CTF.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub

End Class
