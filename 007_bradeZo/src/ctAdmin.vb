' Builds in-memory table definitions and passes the chosen one to BLLDF.CreateTable. Each
' definition holds a table name, its columns with type codes, text lengths and auto-increment
' flags, its indexes with their key columns, and the names of its Boolean columns. A caller
' constructs the class with a DatabaseFunctionBL instance, then calls CreateTable with a database
' selector and a table number: selector 1 offers fourteen tables and selector 2 offers seven.
' CreateTable runs the matching Make routine, which rebuilds one private TableType field from
' scratch, and then hands that same field to BLLDF together with nType. Errors in either step are
' caught inside this class, so callers only see a Boolean result.
Option Strict Off
Option Explicit On 
Imports melraNo
Imports melraNo.innGlobal
Imports melraNo.innConst
Imports quanoNex
Imports fenmeTia
Imports ixleNia
Imports System.Data.OleDb
Imports bradeZo.ctAdmin
Imports vallaTro
Imports vallaTro.CurrenciesBL
Imports calsaVel
''' <summary>
''' Holds one TableType field per table it can define. Each field keeps whatever the last Make call
''' for that table left in it, so a later CreateTable call for the same table overwrites the earlier
''' definition rather than adding to it.
''' </summary>
Public Class ctAdmin

#Region "Class Variables"

    ''' <summary>
    ''' The DatabaseFunctionBL that receives every finished definition. It starts as Nothing and is
    ''' set only by the constructor, so every CreateTable branch depends on the instance passed
    ''' there.
    ''' </summary>
    Dim BLLDF As DatabaseFunctionBL = Nothing
    ''' <summary>
    ''' Database type captured from the constructor. CreateTable takes its own nType argument on
    ''' each call and forwards that value to BLLDF.
    ''' </summary>
    Private g_nDatabaseType As Short

#Region "DB Declaration variables"
    ''' <summary>
    ''' One definition per table, filled in by the matching Make routine just before CreateTable
    ''' passes it on. A field stays empty until its table is first requested.
    ''' </summary>
    Private CTF As TableType
    Private MLB001 As TableType
    Private MLB005 As TableType
    Private Currencies As TableType
    Private CurrFormats As TableType
    Private Country As TableType
    Private MLB010 As TableType
    Private ZipCodes As TableType
    Private Labels As TableType
    Private ISO As TableType
    Private SalaryPass As TableType
    Private BankNr As TableType
    Private UserInfo As TableType
    Private ModulesPassword As TableType
    ''' <summary>
    ''' The fields from here down belong to the tables offered when nWhichDB is 2; those above
    ''' belong to nWhichDB 1.
    ''' </summary>
    Private MLB002 As TableType
    Private MLB003 As TableType
    Private MLB004 As TableType
    Private MLCTF As TableType
    Private RayonRights As TableType
    Private UserAdrGrp As TableType
    Private UserDoc As TableType

    'generic data types
    Private Const adWChar As Integer = 130
    ''' <summary>
    ''' These numbers are the ADO DataTypeEnum values of the same names, with adWChar above being
    ''' 130. Every Make routine writes one of them into each column's Type.
    ''' </summary>
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    ''' <summary>
    ''' Only the UserInfo columns use adLongVarWChar; every other text column in this class is
    ''' adWChar.
    ''' </summary>
    Private Const adLongVarWChar As Integer = 203

#End Region


#End Region

    ' Constructor of Class
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        ' Keeps both arguments for later calls; no table is defined or created here.
        MyBase.New()
        g_nDatabaseType = nDatabaseType
        ' Every branch of CreateTable calls through this reference.
        BLLDF = blldf1
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : CreateTable
    ' DateTime  : 26.05.2004
    ' Purpose   : Create one table
    '---------------------------------------------------------------------------------------
    '
    Public Function CreateTable(ByVal nWhichDB As Integer, ByVal nWhatTable As Integer, ByVal nType As Short) As Boolean
        ' fill with TableType-Array
        Try

            ' choose database
            Select Case nWhichDB
                ' nWhichDB 1 selects among fourteen tables numbered 1 to 14. Any other nWhatTable
                ' matches no Case, so nothing is called and the function returns False, because
                ' CreateTable is never assigned.
                Case 1
                    ' choose table

                    Select Case nWhatTable
                        ' In every branch the Make call must come first, since it fills the field
                        ' that the next line passes to BLLDF. The Boolean returned by
                        ' BLLDF.CreateTable becomes this function's return value.
                        Case 1
                            MakeCTF()
                            ' nType is forwarded unchanged; this class never inspects it.
                            CreateTable = BLLDF.CreateTable(nType, CTF)
                        Case 2
                            MakeMLB001()
                            CreateTable = BLLDF.CreateTable(nType, MLB001)
                        Case 3
                            MakeMLB005()
                            CreateTable = BLLDF.CreateTable(nType, MLB005)
                        Case 4
                            MakeCurrencies()
                            CreateTable = BLLDF.CreateTable(nType, Currencies)
                        Case 5
                            MakeCurrFormats()
                            CreateTable = BLLDF.CreateTable(nType, CurrFormats)
                        Case 6
                            MakeCountry()
                            CreateTable = BLLDF.CreateTable(nType, Country)
                        Case 7
                            MakeMLB010()
                            CreateTable = BLLDF.CreateTable(nType, MLB010)
                        Case 8
                            MakeZipCodes()
                            CreateTable = BLLDF.CreateTable(nType, ZipCodes)
                        Case 9
                            MakeLabels()
                            CreateTable = BLLDF.CreateTable(nType, Labels)
                        Case 10
                            MakeISO()
                            CreateTable = BLLDF.CreateTable(nType, ISO)
                        Case 11
                            MakeSalaryPass()
                            CreateTable = BLLDF.CreateTable(nType, SalaryPass)
                        Case 12
                            MakeBankNr()
                            CreateTable = BLLDF.CreateTable(nType, BankNr)
                        Case 13
                            MakeUserInfo()
                            CreateTable = BLLDF.CreateTable(nType, UserInfo)
                        Case 14
                            MakeModulesPassword()
                            CreateTable = BLLDF.CreateTable(nType, ModulesPassword)
                    End Select

                ' nWhichDB 2 selects among seven tables numbered 1 to 7. For example,
                ' CreateTable(2, 4, t) runs MakeMLCTF and then passes MLCTF and t to BLLDF. Any
                ' nWhichDB other than 1 or 2 falls through both Select blocks and yields False.
                Case 2
                    ' choose table
                    Select Case nWhatTable
                        Case 1
                            MakeMLB002()
                            CreateTable = BLLDF.CreateTable(nType, MLB002)
                        Case 2
                            MakeMLB003()
                            CreateTable = BLLDF.CreateTable(nType, MLB003)
                        Case 3
                            MakeMLB004()
                            CreateTable = BLLDF.CreateTable(nType, MLB004)
                        Case 4
                            MakeMLCTF()
                            CreateTable = BLLDF.CreateTable(nType, MLCTF)
                        Case 5
                            MakeRayonRights()
                            CreateTable = BLLDF.CreateTable(nType, RayonRights)
                        Case 6
                            MakeUserAdrGrp()
                            CreateTable = BLLDF.CreateTable(nType, UserAdrGrp)
                        Case 7
                            ' The routine is spelled with a lower-case m; VB name lookup ignores
                            ' case, so the call binds to makeUserDoc below.
                            makeUserDoc()
                            ' An exception from BLLDF.CreateTable lands in the empty Catch below
                            ' before the result is assigned, so the function returns False. The
                            ' Make routines catch their own exceptions, so those never reach that
                            ' Catch.
                            CreateTable = BLLDF.CreateTable(nType, UserDoc)
                    End Select
            End Select

        Catch Exb As Exception

        End Try
    End Function

#Region "Make Table structure and create tables"

    ''' <summary>
    ''' Defines UserDoc with eight columns and three indexes. The primary key is UserNr, ReportType
    ''' and ReportNum; a single-column index covers the auto-increment Nr; a second three-column
    ''' index swaps ReportNum for the Boolean column Default.
    ''' </summary>
    Private Sub makeUserDoc()
        ' Any exception, such as writing past one of the array bounds set below, is swallowed
        ' here. UserDoc then keeps only what was filled before the exception, and CreateTable
        ' still passes it to BLLDF. The same pattern holds in every Make routine.
        Try
            ' ReDim bounds are upper indexes, so Fields(7) gives eight slots, 0 to 7, exactly the
            ' last value i reaches below. Adding a column means raising this bound too. ReDim
            ' without Preserve discards any earlier definition of the columns.
            ReDim UserDoc.Fields(7)
            ReDim UserDoc.Indexes(2)
            ' Each index's key list is sized separately: Fields(2) here allows three key columns,
            ' and Fields(0) allows one.
            ReDim UserDoc.Indexes(0).Fields(2)
            ReDim UserDoc.Indexes(1).Fields(0)
            ReDim UserDoc.Indexes(2).Fields(2)

            ' The Name set here is the table name BLLDF receives, and it need not match the field
            ' name; for example, the ZipCodes field is named Zip Codes and the ISO field is named
            ' ISO Currencies.
            UserDoc.Name = "UserDoc"
            ' Field Nr
            Dim i As Short = 0
            UserDoc.Fields(i).Name = "Nr"
            UserDoc.Fields(i).Type = adInteger
            ' AuotoInc marks Nr as an auto-increment column. Nr is not part of the primary key,
            ' but it gets its own index, NrKey, below.
            UserDoc.Fields(i).AuotoInc = True
            ' Field UserNr
            i = i + 1
            UserDoc.Fields(i).Name = "UserNr"
            UserDoc.Fields(i).Type = adInteger
            ' Field ReportType
            i = i + 1
            UserDoc.Fields(i).Name = "ReportType"
            UserDoc.Fields(i).Type = adSmallInt

            ' Field ReportNum
            i = i + 1
            UserDoc.Fields(i).Name = "ReportNum"
            UserDoc.Fields(i).Type = adInteger
            ' Field Copies
            i = i + 1
            UserDoc.Fields(i).Name = "Copies"
            UserDoc.Fields(i).Type = adSmallInt
            ' Field Default
            i = i + 1
            ' Default is also a key column of SecondaryKey further down, so renaming it means
            ' changing both places.
            UserDoc.Fields(i).Name = "Default"
            UserDoc.Fields(i).Type = adBoolean
            ' BitDefault lists the names of the table's Boolean columns, and ReDim Preserve grows
            ' it by one slot per Boolean column. UserDoc has only this Boolean column, so the list
            ' ends with a single entry.
            ReDim Preserve UserDoc.BitDefault(0)
            UserDoc.BitDefault(0) = "Default"
           


            ' Field Originale
            i = i + 1
            UserDoc.Fields(i).Name = "Originale"
            UserDoc.Fields(i).Type = adSmallInt

            ' Field copies
            i = i + 1
            ' This column is stored under the name Kopien; Copies at index 4 is a separate column.
            UserDoc.Fields(i).Name = "Kopien"
            UserDoc.Fields(i).Type = adSmallInt


            ' Primary Key
            ' Index
            UserDoc.Indexes(0).Name = "PrimaryKey"
            ' Index key names must match column names set above in this table. The order written
            ' here, UserNr, ReportType, ReportNum, is the order in which the key columns appear in
            ' the definition.
            UserDoc.Indexes(0).Fields(0).Name = "UserNr"
            UserDoc.Indexes(0).Fields(1).Name = "ReportType"
            UserDoc.Indexes(0).Fields(2).Name = "ReportNum"
            UserDoc.Indexes(0).PrimaryKey = True

            'Nr index
            UserDoc.Indexes(1).Name = "NrKey"
            UserDoc.Indexes(1).Fields(0).Name = "Nr"
            ' NrKey is UserDoc's only single-column index.
            UserDoc.Indexes(1).PrimaryKey = False

            UserDoc.Indexes(2).Name = "SecondaryKey"
            UserDoc.Indexes(2).Fields(0).Name = "UserNr"
            UserDoc.Indexes(2).Fields(1).Name = "ReportType"
            UserDoc.Indexes(2).Fields(2).Name = "Default"
            UserDoc.Indexes(2).PrimaryKey = False


            ' SetDefault is set to False at the end of every Make routine in this class.
            UserDoc.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines UserAdrGrp as two Integer columns whose pair forms the primary key. One UserNr can
    ''' therefore appear with many AdrGroup values, but each pair can appear only once.
    ''' </summary>
    Private Sub MakeUserAdrGrp()
        Try

            ' Two columns and one two-column index; both bounds are 1 because ReDim takes the last
            ' index, not the count.
            ReDim UserAdrGrp.Fields(1)
            ReDim UserAdrGrp.Indexes(0)
            ReDim UserAdrGrp.Indexes(0).Fields(1)

            UserAdrGrp.Name = "UserAdrGrp"
            ' Field UserNr
            UserAdrGrp.Fields(0).Name = "UserNr"
            UserAdrGrp.Fields(0).Type = adInteger

            ' Field AdrGroup
            UserAdrGrp.Fields(1).Name = "AdrGroup"
            UserAdrGrp.Fields(1).Type = adInteger


            ' Index
            UserAdrGrp.Indexes(0).Name = "PrimaryKey"
            UserAdrGrp.Indexes(0).Fields(0).Name = "UserNr"
            UserAdrGrp.Indexes(0).Fields(1).Name = "AdrGroup"
            UserAdrGrp.Indexes(0).PrimaryKey = True


            UserAdrGrp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has the same two-column composite-key shape as UserAdrGrp. Here, however, the second column,
    ''' Salesman, is a small integer, while User is an Integer.
    ''' </summary>
    Private Sub MakeRayonRights()
        Try

            ReDim RayonRights.Fields(1)
            ReDim RayonRights.Indexes(0)
            ReDim RayonRights.Indexes(0).Fields(1)

            ' This table name contains a space, as do several column names in other tables, such
            ' as Date Entered.
            RayonRights.Name = "Rayon Rights"
            ' Field User
            RayonRights.Fields(0).Name = "User"
            RayonRights.Fields(0).Type = adInteger

            ' Field Salesman
            RayonRights.Fields(1).Name = "Salesman"
            RayonRights.Fields(1).Type = adSmallInt


            ' Index
            RayonRights.Indexes(0).Name = "PrimaryKey"
            RayonRights.Indexes(0).Fields(0).Name = "User"
            RayonRights.Indexes(0).Fields(1).Name = "Salesman"
            RayonRights.Indexes(0).PrimaryKey = True


            RayonRights.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the same two-column layout as MakeCTF: a six-character Code as the only primary key
    ''' column and a 250-character Text. It uses the name MLCTF and is offered under nWhichDB 2.
    ''' </summary>
    Private Sub MakeMLCTF()
        Try

            ReDim MLCTF.Fields(1)
            ReDim MLCTF.Indexes(0)
            ReDim MLCTF.Indexes(0).Fields(0)

            MLCTF.Name = "MLCTF"
            ' Field Code
            MLCTF.Fields(0).Name = "Code"
            MLCTF.Fields(0).Type = adWChar
            MLCTF.Fields(0).Len = 6

            ' Field Text
            MLCTF.Fields(1).Name = "Text"
            MLCTF.Fields(1).Type = adWChar
            MLCTF.Fields(1).Len = 250


            ' Index
            MLCTF.Indexes(0).Name = "PrimaryKey"
            MLCTF.Indexes(0).Fields(0).Name = "Code"
            MLCTF.Indexes(0).PrimaryKey = True


            MLCTF.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB004 with an Integer ModNr as its only key column and a 25-character ModName.
    ''' </summary>
    Private Sub MakeMLB004()
        Try

            ReDim MLB004.Fields(1)
            ReDim MLB004.Indexes(0)
            ReDim MLB004.Indexes(0).Fields(0)

            MLB004.Name = "MLB004"
            ' Field ModNr
            MLB004.Fields(0).Name = "ModNr"
            MLB004.Fields(0).Type = adInteger

            ' Field ModName
            MLB004.Fields(1).Name = "ModName"
            MLB004.Fields(1).Type = adWChar
            MLB004.Fields(1).Len = 25


            ' Index
            MLB004.Indexes(0).Name = "ModNrKey"
            MLB004.Indexes(0).Fields(0).Name = "ModNr"
            ' ModNrKey is flagged as the primary key even though it is not named PrimaryKey; the
            ' PrimaryKey flag, not the index name, carries that role.
            MLB004.Indexes(0).PrimaryKey = True


            MLB004.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB003 with three columns. The primary key puts UserPModNr before UserPNr, and a
    ''' second, non-primary index is defined on UserPNr alone, which the composite key does not
    ''' start with.
    ''' </summary>
    Private Sub MakeMLB003()
        Try

            ReDim MLB003.Fields(2)
            ReDim MLB003.Indexes(1)
            ReDim MLB003.Indexes(0).Fields(1)
            ' Indexes(0) gets two key slots for the composite key, and Indexes(1) gets one for
            ' UserPNrKey.
            ReDim MLB003.Indexes(1).Fields(0)

            MLB003.Name = "MLB003"
            ' Field UserPNr
            MLB003.Fields(0).Name = "UserPNr"
            MLB003.Fields(0).Type = adInteger

            ' Field UserPModNr
            MLB003.Fields(1).Name = "UserPModNr"
            MLB003.Fields(1).Type = adSmallInt

            ' Field UserPAccess
            MLB003.Fields(2).Name = "UserPAccess"
            MLB003.Fields(2).Type = adSmallInt


            ' Index
            MLB003.Indexes(0).Name = "PrimaryKey"
            MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
            MLB003.Indexes(0).Fields(1).Name = "UserPNr"
            MLB003.Indexes(0).PrimaryKey = True

            MLB003.Indexes(1).Name = "UserPNrKey"
            MLB003.Indexes(1).Fields(0).Name = "UserPNr"
            MLB003.Indexes(1).PrimaryKey = False


            MLB003.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB002 with ten columns keyed by the auto-increment UserNr, plus a non-primary index
    ''' on UserName. DefItemDesc is its only Boolean column.
    ''' </summary>
    Private Sub MakeMLB002()
        Try

            ' Fields(9) gives slots 0 to 9, matching the ten values i takes below. Indexes(1)
            ' gives two indexes, each sized for one key column.
            ReDim MLB002.Fields(9)
            ReDim MLB002.Indexes(1)
            ReDim MLB002.Indexes(0).Fields(0)
            ReDim MLB002.Indexes(1).Fields(0)

            MLB002.Name = "MLB002"
            ' Field UserNr
            Dim i As Short = 0
            MLB002.Fields(i).Name = "UserNr"
            MLB002.Fields(i).Type = adInteger
            ' UserNr is both auto-increment and the sole primary key column of MLB002.
            MLB002.Fields(i).AuotoInc = True
            ' Field UserName
            i = i + 1
            MLB002.Fields(i).Name = "UserName"
            MLB002.Fields(i).Type = adWChar
            ' Only text columns (adWChar and adLongVarWChar) are given a Len anywhere in this
            ' class. Integer, small integer, Double, date and Boolean columns never get one.
            MLB002.Fields(i).Len = 20


            ' Field UserPaswr
            i = i + 1
            MLB002.Fields(i).Name = "UserPaswr"
            MLB002.Fields(i).Type = adWChar
            MLB002.Fields(i).Len = 10


            ' Field DefIncAccount
            i = i + 1
            MLB002.Fields(i).Name = "DefIncAccount"
            MLB002.Fields(i).Type = adWChar
            MLB002.Fields(i).Len = 10


            ' Field DefComment1
            i = i + 1
            MLB002.Fields(i).Name = "DefComment1"
            MLB002.Fields(i).Type = adWChar
            MLB002.Fields(i).Len = 50


            ' Field DefItemDesc
            i = i + 1
            MLB002.Fields(i).Name = "DefItemDesc"
            MLB002.Fields(i).Type = adBoolean
            ReDim Preserve MLB002.BitDefault(0)
            ' As the only Boolean column in MLB002, DefItemDesc fills BitDefault(0), and the list
            ' stays at that single entry.
            MLB002.BitDefault(0) = "DefItemDesc"


            ' Field DefLocation
            i = i + 1
            MLB002.Fields(i).Name = "DefLocation"
            MLB002.Fields(i).Type = adSmallInt


            ' Field DefStocksAcct
            i = i + 1
            MLB002.Fields(i).Name = "DefStocksAcct"
            MLB002.Fields(i).Type = adWChar
            MLB002.Fields(i).Len = 10


            ' Field DefStocksComm1
            i = i + 1
            MLB002.Fields(i).Name = "DefStocksComm1"
            MLB002.Fields(i).Type = adWChar
            MLB002.Fields(i).Len = 50


            ' Field StandardSalesman
            i = i + 1
            MLB002.Fields(i).Name = "StandardSalesman"
            MLB002.Fields(i).Type = adInteger


            ' Index
            MLB002.Indexes(0).Name = "UserNrKey"
            MLB002.Indexes(0).Fields(0).Name = "UserNr"
            MLB002.Indexes(0).PrimaryKey = True

            MLB002.Indexes(1).Name = "UserNameKey"
            MLB002.Indexes(1).Fields(0).Name = "UserName"
            MLB002.Indexes(1).PrimaryKey = False


            MLB002.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines the table Modules Password with three columns, keyed by Cpynumber alone. The third
    ''' column, Code, is an Integer that belongs to no index.
    ''' </summary>
    Private Sub MakeModulesPassword()
        Try

            ReDim ModulesPassword.Fields(2)
            ReDim ModulesPassword.Indexes(0)
            ReDim ModulesPassword.Indexes(0).Fields(0)

            ModulesPassword.Name = "Modules Password"
            ' Field Cpynumber
            ModulesPassword.Fields(0).Name = "Cpynumber"
            ModulesPassword.Fields(0).Type = adInteger


            ' Field Password
            ModulesPassword.Fields(1).Name = "Password"
            ModulesPassword.Fields(1).Type = adWChar
            ModulesPassword.Fields(1).Len = 10


            ' Index 2 is the last slot allowed by ReDim ModulesPassword.Fields(2).
            ModulesPassword.Fields(2).Name = "Code"
            ModulesPassword.Fields(2).Type = adInteger

            ' Index
            ModulesPassword.Indexes(0).Name = "PrimaryKey"
            ModulesPassword.Indexes(0).Fields(0).Name = "Cpynumber"
            ModulesPassword.Indexes(0).PrimaryKey = True


            ModulesPassword.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines UserInfo with an auto-increment Id as its primary key and six adLongVarWChar text
    ''' columns. Five of those columns have Len 100, and LicPath has Len 250.
    ''' </summary>
    Private Sub MakeUserInfo()
        Try

            ' Columns are addressed here by literal indexes 0 to 6 rather than by a counter, so
            ' the bound Fields(6) must match the highest literal used below.
            ReDim UserInfo.Fields(6)
            ReDim UserInfo.Indexes(0)
            ReDim UserInfo.Indexes(0).Fields(0)

            UserInfo.Name = "UserInfo"
            ' Field Id
            UserInfo.Fields(0).Name = "Id"
            UserInfo.Fields(0).Type = adInteger
            UserInfo.Fields(0).AuotoInc = True


            UserInfo.Fields(1).Name = "ModuleName"
            UserInfo.Fields(1).Type = adLongVarWChar
            UserInfo.Fields(1).Len = 100


            UserInfo.Fields(2).Name = "UserName"
            UserInfo.Fields(2).Type = adLongVarWChar
            UserInfo.Fields(2).Len = 100


            UserInfo.Fields(3).Name = "ComputerName"
            UserInfo.Fields(3).Type = adLongVarWChar
            UserInfo.Fields(3).Len = 100


            UserInfo.Fields(4).Name = "LoginName"
            UserInfo.Fields(4).Type = adLongVarWChar
            UserInfo.Fields(4).Len = 100

            ' Field LicFile
            UserInfo.Fields(5).Name = "LicFile"
            UserInfo.Fields(5).Type = adLongVarWChar
            UserInfo.Fields(5).Len = 100

            'path of licfile
            UserInfo.Fields(6).Name = "LicPath"
            UserInfo.Fields(6).Type = adLongVarWChar
            UserInfo.Fields(6).Len = 250

            ' Index
            UserInfo.Indexes(0).Name = "PrimaryKey"
            UserInfo.Indexes(0).Fields(0).Name = "Id"
            UserInfo.Indexes(0).PrimaryKey = True


            UserInfo.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines BankNr with twenty-three columns at fixed indexes 0 to 22 and three indexes. The
    ''' primary key is the pair BnkBCNr and BnkBranchID; the other two indexes are non-primary, one
    ''' on BnkName and one on BnkAddress.
    ''' </summary>
    Private Sub MakeBankNr()
        Try

            ' Fields(22) means 23 slots. Inserting a column in the middle would mean renumbering
            ' every later literal index as well as raising this bound.
            ReDim BankNr.Fields(22)
            ReDim BankNr.Indexes(2)
            ReDim BankNr.Indexes(0).Fields(1)
            ReDim BankNr.Indexes(1).Fields(0)
            ReDim BankNr.Indexes(2).Fields(0)

            BankNr.Name = "BankNr"
            ' Field BnkGroup
            BankNr.Fields(0).Name = "BnkGroup"
            BankNr.Fields(0).Type = adInteger


            ' Field BnkBCNr
            BankNr.Fields(1).Name = "BnkBCNr"
            BankNr.Fields(1).Type = adInteger


            ' Field BnkBranchID
            BankNr.Fields(2).Name = "BnkBranchID"
            BankNr.Fields(2).Type = adInteger


            ' Field BnkNewBCNr
            BankNr.Fields(3).Name = "BnkNewBCNr"
            BankNr.Fields(3).Type = adInteger


            ' Field BnkSICNr
            BankNr.Fields(4).Name = "BnkSICNr"
            BankNr.Fields(4).Type = adInteger


            ' Field BnkHeadQrts
            BankNr.Fields(5).Name = "BnkHeadQrts"
            BankNr.Fields(5).Type = adInteger


            ' Field BnkBCType
            BankNr.Fields(6).Name = "BnkBCType"
            BankNr.Fields(6).Type = adInteger


            ' Field BnkDate
            BankNr.Fields(7).Name = "BnkDate"
            ' BnkDate is the only date column in BankNr, and like every date column here it has no
            ' Len.
            BankNr.Fields(7).Type = adDate


            ' Field BnkSICPart
            BankNr.Fields(8).Name = "BnkSICPart"
            BankNr.Fields(8).Type = adInteger


            ' Field BnkEuroSICPart
            BankNr.Fields(9).Name = "BnkEuroSICPart"
            BankNr.Fields(9).Type = adInteger


            ' Field BnkLanguage
            BankNr.Fields(10).Name = "BnkLanguage"
            BankNr.Fields(10).Type = adInteger


            ' Field BnkShoName
            BankNr.Fields(11).Name = "BnkShoName"
            BankNr.Fields(11).Type = adWChar
            BankNr.Fields(11).Len = 15


            ' Field BnkName
            BankNr.Fields(12).Name = "BnkName"
            BankNr.Fields(12).Type = adWChar
            BankNr.Fields(12).Len = 60


            ' Field BnkAddress
            BankNr.Fields(13).Name = "BnkAddress"
            BankNr.Fields(13).Type = adWChar
            BankNr.Fields(13).Len = 35


            ' Field BnkPostAddress
            BankNr.Fields(14).Name = "BnkPostAddress"
            BankNr.Fields(14).Type = adWChar
            BankNr.Fields(14).Len = 35


            ' Field BnkZipCode
            BankNr.Fields(15).Name = "BnkZipCode"
            BankNr.Fields(15).Type = adWChar
            BankNr.Fields(15).Len = 10


            ' Field BnkPlace
            BankNr.Fields(16).Name = "BnkPlace"
            BankNr.Fields(16).Type = adWChar
            BankNr.Fields(16).Len = 35


            ' Field BnkPhone
            BankNr.Fields(17).Name = "BnkPhone"
            BankNr.Fields(17).Type = adWChar
            BankNr.Fields(17).Len = 18


            ' Field BnkFax
            BankNr.Fields(18).Name = "BnkFax"
            BankNr.Fields(18).Type = adWChar
            BankNr.Fields(18).Len = 18


            ' Field BnkCntryDialCode
            BankNr.Fields(19).Name = "BnkCntryDialCode"
            BankNr.Fields(19).Type = adWChar
            BankNr.Fields(19).Len = 5


            ' Field BnkCntryCode
            BankNr.Fields(20).Name = "BnkCntryCode"
            BankNr.Fields(20).Type = adWChar
            ' BnkCntryCode holds two characters, while Country.Code and MLB001.Cpycount are sized
            ' 3.
            BankNr.Fields(20).Len = 2


            ' Field BnkGiroAcct
            BankNr.Fields(21).Name = "BnkGiroAcct"
            BankNr.Fields(21).Type = adWChar
            BankNr.Fields(21).Len = 12


            ' Field BnkSWIFTAdd
            BankNr.Fields(22).Name = "BnkSWIFTAdd"
            BankNr.Fields(22).Type = adWChar
            BankNr.Fields(22).Len = 14


            ' Index
            BankNr.Indexes(0).Name = "PrimaryKey"
            BankNr.Indexes(0).Fields(0).Name = "BnkBCNr"
            BankNr.Indexes(0).Fields(1).Name = "BnkBranchID"
            ' Only the pair of BnkBCNr and BnkBranchID is declared as the primary key; neither
            ' column is a key on its own.
            BankNr.Indexes(0).PrimaryKey = True

            BankNr.Indexes(1).Name = "NameKey"
            BankNr.Indexes(1).Fields(0).Name = "BnkName"
            BankNr.Indexes(1).PrimaryKey = False

            ' The index is named Address2Key, but its only key column is BnkAddress.
            BankNr.Indexes(2).Name = "Address2Key"
            BankNr.Indexes(2).Fields(0).Name = "BnkAddress"
            BankNr.Indexes(2).PrimaryKey = False

            BankNr.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Modules Password without the Code column: an Integer Cpynumber as the primary
    ''' key and a ten-character Password, under the table name Salary Password.
    ''' </summary>
    Private Sub MakeSalaryPass()
        Try

            ReDim SalaryPass.Fields(1)
            ReDim SalaryPass.Indexes(0)
            ReDim SalaryPass.Indexes(0).Fields(0)

            SalaryPass.Name = "Salary Password"
            ' Field Cpynumber
            Dim i As Short = 0
            SalaryPass.Fields(i).Name = "Cpynumber"
            SalaryPass.Fields(i).Type = adInteger


            ' Field Password
            i = i + 1
            SalaryPass.Fields(i).Name = "Password"
            SalaryPass.Fields(i).Type = adWChar
            SalaryPass.Fields(i).Len = 10


            ' Index
            SalaryPass.Indexes(0).Name = "PrimaryKey"
            SalaryPass.Indexes(0).Fields(0).Name = "Cpynumber"
            SalaryPass.Indexes(0).PrimaryKey = True


            SalaryPass.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines the table ISO Currencies keyed by a three-character ISO column. It also holds a
    ''' 30-character Currency text plus Date Entered, Entered By, Date Updated and Updated By
    ''' columns.
    ''' </summary>
    Private Sub MakeISO()
        Try

            ReDim ISO.Fields(5)
            ReDim ISO.Indexes(0)
            ReDim ISO.Indexes(0).Fields(0)

            ISO.Name = "ISO Currencies"
            ' Field ISO
            Dim i As Short = 0
            ISO.Fields(i).Name = "ISO"
            ISO.Fields(i).Type = adWChar
            ISO.Fields(i).Len = 3

            ' Field Currency
            i = i + 1
            ISO.Fields(i).Name = "Currency"
            ISO.Fields(i).Type = adWChar
            ISO.Fields(i).Len = 30

            ' Field Date Entered
            i = i + 1
            ' The order of the four entered and updated columns differs from table to table. Here
            ' each date precedes its user column, while MLB010, CurrFormats and Currencies put
            ' Entered By before Date Entered.
            ISO.Fields(i).Name = "Date Entered"
            ISO.Fields(i).Type = adDate


            ' Field Entered By
            i = i + 1
            ISO.Fields(i).Name = "Entered By"
            ISO.Fields(i).Type = adWChar
            ISO.Fields(i).Len = 10


            ' Field Date Updated
            i = i + 1
            ISO.Fields(i).Name = "Date Updated"
            ISO.Fields(i).Type = adDate


            ' Field Updated By
            i = i + 1
            ISO.Fields(i).Name = "Updated By"
            ISO.Fields(i).Type = adWChar
            ISO.Fields(i).Len = 10


            ' Index
            ISO.Indexes(0).Name = "PrimaryKey"
            ISO.Indexes(0).Fields(0).Name = "ISO"
            ISO.Indexes(0).PrimaryKey = True


            ISO.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Labels with a three-column primary key: CompanyNr, Type and Code. For example, Code
    ''' X may appear once under CompanyNr 1 and Type A, and again under CompanyNr 2 and Type A.
    ''' </summary>
    Private Sub MakeLabels()
        Try

            ReDim Labels.Fields(3)
            ReDim Labels.Indexes(0)
            ' Indexes(0).Fields(2) sizes the single index for its three key columns.
            ReDim Labels.Indexes(0).Fields(2)

            Labels.Name = "Labels"
            ' Field CompanyNr
            Labels.Fields(0).Name = "CompanyNr"
            Labels.Fields(0).Type = adSmallInt

            ' Field Type
            Labels.Fields(1).Name = "Type"
            Labels.Fields(1).Type = adWChar
            Labels.Fields(1).Len = 25


            ' Field Code
            Labels.Fields(2).Name = "Code"
            Labels.Fields(2).Type = adWChar
            Labels.Fields(2).Len = 6


            ' Field Text
            Labels.Fields(3).Name = "Text"
            Labels.Fields(3).Type = adWChar
            Labels.Fields(3).Len = 250


            ' Index
            Labels.Indexes(0).Name = "PrimaryKey"
            Labels.Indexes(0).Fields(0).Name = "CompanyNr"
            Labels.Indexes(0).Fields(1).Name = "Type"
            Labels.Indexes(0).Fields(2).Name = "Code"
            Labels.Indexes(0).PrimaryKey = True


            Labels.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Zip Codes keyed by an auto-increment Nr, with separate non-primary indexes on Zip
    ''' Code and on Place.
    ''' </summary>
    Private Sub MakeZipCodes()
        Try

            ReDim ZipCodes.Fields(2)
            ReDim ZipCodes.Indexes(2)
            ' Three indexes, each with exactly one key column, so every key list gets bound 0.
            ReDim ZipCodes.Indexes(0).Fields(0)
            ReDim ZipCodes.Indexes(1).Fields(0)
            ReDim ZipCodes.Indexes(2).Fields(0)

            ZipCodes.Name = "Zip Codes"
            ' Field Nr
            Dim i As Short = 0
            ZipCodes.Fields(i).Name = "Nr"
            ZipCodes.Fields(i).Type = adInteger
            ZipCodes.Fields(i).AuotoInc = True

            ' Field Zip Code
            i = i + 1
            ZipCodes.Fields(i).Name = "Zip Code"
            ZipCodes.Fields(i).Type = adWChar
            ZipCodes.Fields(i).Len = 10


            ' Field Place
            i = i + 1
            ZipCodes.Fields(i).Name = "Place"
            ZipCodes.Fields(i).Type = adWChar
            ZipCodes.Fields(i).Len = 30


            ' Index
            ZipCodes.Indexes(0).Name = "PrimaryKey"
            ZipCodes.Indexes(0).Fields(0).Name = "Nr"
            ZipCodes.Indexes(0).PrimaryKey = True

            ZipCodes.Indexes(1).Name = "CodeKey"
            ZipCodes.Indexes(1).Fields(0).Name = "Zip Code"
            ZipCodes.Indexes(1).PrimaryKey = False

            ZipCodes.Indexes(2).Name = "PlaceKey"
            ZipCodes.Indexes(2).Fields(0).Name = "Place"
            ZipCodes.Indexes(2).PrimaryKey = False


            ZipCodes.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB010 with nine columns: an auto-increment Nr as the primary key, a three-character
    ''' CurExchCode, a date, a Double rate and the Boolean CurExchActive, followed by four entered
    ''' and updated columns.
    ''' </summary>
    Private Sub MakeMLB010()
        Try

            ReDim MLB010.Fields(8)
            ReDim MLB010.Indexes(2)
            ReDim MLB010.Indexes(0).Fields(0)
            ReDim MLB010.Indexes(1).Fields(0)
            ' Only the third index needs two key slots, for CodeDateKey.
            ReDim MLB010.Indexes(2).Fields(1)

            MLB010.Name = "MLB010"
            ' Field Nr
            Dim i As Short = 0
            MLB010.Fields(i).Name = "Nr"
            MLB010.Fields(i).Type = adInteger
            MLB010.Fields(i).AuotoInc = True


            ' Field CurExchCode
            i = i + 1
            MLB010.Fields(i).Name = "CurExchCode"
            MLB010.Fields(i).Type = adWChar
            MLB010.Fields(i).Len = 3


            ' Field CurExchDate
            i = i + 1
            MLB010.Fields(i).Name = "CurExchDate"
            MLB010.Fields(i).Type = adDate


            ' Field CurExchRate
            i = i + 1
            MLB010.Fields(i).Name = "CurExchRate"
            MLB010.Fields(i).Type = adDouble


            ' Field CurExchActive
            i = i + 1
            MLB010.Fields(i).Name = "CurExchActive"
            MLB010.Fields(i).Type = adBoolean
            ReDim Preserve MLB010.BitDefault(0)
            ' CurExchActive is MLB010's only Boolean column, so BitDefault holds just this name.
            MLB010.BitDefault(0) = "CurExchActive"


            ' Field Entered By
            i = i + 1
            MLB010.Fields(i).Name = "Entered By"
            MLB010.Fields(i).Type = adWChar
            MLB010.Fields(i).Len = 10


            ' Field Date Entered
            i = i + 1
            MLB010.Fields(i).Name = "Date Entered"
            MLB010.Fields(i).Type = adDate


            ' Field Updated By
            i = i + 1
            MLB010.Fields(i).Name = "Updated By"
            MLB010.Fields(i).Type = adWChar
            MLB010.Fields(i).Len = 10


            ' Field Date Updated
            i = i + 1
            MLB010.Fields(i).Name = "Date Updated"
            MLB010.Fields(i).Type = adDate


            ' Index
            MLB010.Indexes(0).Name = "PrimaryKey"
            MLB010.Indexes(0).Fields(0).Name = "Nr"
            MLB010.Indexes(0).PrimaryKey = True

            MLB010.Indexes(1).Name = "CodeKey"
            MLB010.Indexes(1).Fields(0).Name = "CurExchCode"
            MLB010.Indexes(1).PrimaryKey = False


            MLB010.Indexes(2).Name = "CodeDateKey"
            MLB010.Indexes(2).Fields(0).Name = "CurExchCode"
            MLB010.Indexes(2).Fields(1).Name = "CurExchDate"
            ' CodeDateKey lists CurExchCode before CurExchDate, so its leading column is the same
            ' as CodeKey's single column.
            MLB010.Indexes(2).PrimaryKey = False


            MLB010.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Country with an auto-increment Nr as the primary key and a non-primary CodeKey index
    ''' on the three-character Code. Its Currency column is three characters wide, the same width as
    ''' Currencies.Currency.
    ''' </summary>
    Private Sub MakeCountry()
        Try

            ReDim Country.Fields(4)
            ReDim Country.Indexes(1)
            ReDim Country.Indexes(0).Fields(0)
            ReDim Country.Indexes(1).Fields(0)

            Country.Name = "Country"
            ' Field Nr
            Dim i As Short = 0
            Country.Fields(i).Name = "Nr"
            Country.Fields(i).Type = adInteger
            Country.Fields(i).AuotoInc = True


            ' Field Code
            i = i + 1
            Country.Fields(i).Name = "Code"
            Country.Fields(i).Type = adWChar
            Country.Fields(i).Len = 3


            ' Field Name
            i = i + 1
            Country.Fields(i).Name = "Name"
            Country.Fields(i).Type = adWChar
            Country.Fields(i).Len = 30


            ' Field Access code, under the name frmCountry reads and writes
            i = i + 1
            Country.Fields(i).Name = "Access code"
            Country.Fields(i).Type = adWChar
            Country.Fields(i).Len = 10


            ' Field Currency
            i = i + 1
            Country.Fields(i).Name = "Currency"
            Country.Fields(i).Type = adWChar
            Country.Fields(i).Len = 3


            ' Index
            Country.Indexes(0).Name = "PrimaryKey"
            Country.Indexes(0).Fields(0).Name = "Nr"
            Country.Indexes(0).PrimaryKey = True

            Country.Indexes(1).Name = "CodeKey"
            Country.Indexes(1).Fields(0).Name = "Code"
            Country.Indexes(1).PrimaryKey = False


            Country.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Currency Formats with eleven columns keyed by an auto-increment Nr. It has two
    ''' Boolean columns, so BitDefault grows to two entries: Show Thousands at 0 and Show Decimals
    ''' at 1.
    ''' </summary>
    Private Sub MakeCurrFormats()
        Try

            ReDim CurrFormats.Fields(10)
            ReDim CurrFormats.Indexes(0)
            ReDim CurrFormats.Indexes(0).Fields(0)

            CurrFormats.Name = "Currency Formats"
            ' Field Nr
            Dim i As Short = 0
            CurrFormats.Fields(i).Name = "Nr"
            CurrFormats.Fields(i).Type = adInteger
            CurrFormats.Fields(i).AuotoInc = True


            ' Field Show Thousands
            i = i + 1
            CurrFormats.Fields(i).Name = "Show Thousands"
            CurrFormats.Fields(i).Type = adBoolean
            ' The ReDim here still uses Preserve, so that entry 0 survives when the second Boolean
            ' column later extends the list to bound 1. Without Preserve, that later ReDim would
            ' clear the name stored here.
            ReDim Preserve CurrFormats.BitDefault(0)
            CurrFormats.BitDefault(0) = "Show Thousands"


            ' Field Thousands Separator
            i = i + 1
            CurrFormats.Fields(i).Name = "Thousands Separator"
            CurrFormats.Fields(i).Type = adWChar
            ' Both separators are stored as single characters (Len 1).
            CurrFormats.Fields(i).Len = 1


            ' Field Decimal Separator
            i = i + 1
            CurrFormats.Fields(i).Name = "Decimal Separator"
            CurrFormats.Fields(i).Type = adWChar
            CurrFormats.Fields(i).Len = 1


            ' Field Show Decimals
            i = i + 1
            CurrFormats.Fields(i).Name = "Show Decimals"
            CurrFormats.Fields(i).Type = adBoolean
            ReDim Preserve CurrFormats.BitDefault(1)
            CurrFormats.BitDefault(1) = "Show Decimals"


            ' Field Decimal Digits
            i = i + 1
            CurrFormats.Fields(i).Name = "Decimal Digits"
            ' Decimal Digits and Rounding are small integers with no Len.
            CurrFormats.Fields(i).Type = adSmallInt


            ' Field Rounding
            i = i + 1
            CurrFormats.Fields(i).Name = "Rounding"
            CurrFormats.Fields(i).Type = adSmallInt


            ' Field Entered By
            i = i + 1
            CurrFormats.Fields(i).Name = "Entered By"
            CurrFormats.Fields(i).Type = adWChar
            CurrFormats.Fields(i).Len = 10


            ' Field Date Entered
            i = i + 1
            CurrFormats.Fields(i).Name = "Date Entered"
            CurrFormats.Fields(i).Type = adDate


            ' Field Updated By
            i = i + 1
            CurrFormats.Fields(i).Name = "Updated By"
            CurrFormats.Fields(i).Type = adWChar
            CurrFormats.Fields(i).Len = 10


            ' Field Date Updated
            i = i + 1
            CurrFormats.Fields(i).Name = "Date Updated"
            CurrFormats.Fields(i).Type = adDate


            ' Index
            CurrFormats.Indexes(0).Name = "PrimaryKey"
            CurrFormats.Indexes(0).Fields(0).Name = "Nr"
            CurrFormats.Indexes(0).PrimaryKey = True


            CurrFormats.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines Currencies keyed by the three-character Currency code. It also holds a Double Unit,
    ''' a 30-character Text, a three-character ISO code, an Integer Format and the four entered and
    ''' updated columns. It has no Boolean column, so this routine never touches BitDefault.
    ''' </summary>
    Private Sub MakeCurrencies()
        Try

            ReDim Currencies.Fields(8)
            ReDim Currencies.Indexes(0)
            ReDim Currencies.Indexes(0).Fields(0)

            Currencies.Name = "Currencies"
            ' Field Currency
            Dim i As Short = 0
            Currencies.Fields(i).Name = "Currency"
            Currencies.Fields(i).Type = adWChar
            Currencies.Fields(i).Len = 3


            ' Field Unit
            i = i + 1
            Currencies.Fields(i).Name = "Unit"
            ' Unit is stored as a Double, the only non-text value column in this table apart from
            ' Format.
            Currencies.Fields(i).Type = adDouble


            ' Field Text
            i = i + 1
            Currencies.Fields(i).Name = "Text"
            Currencies.Fields(i).Type = adWChar
            Currencies.Fields(i).Len = 30


            ' Field ISO
            i = i + 1
            Currencies.Fields(i).Name = "ISO"
            Currencies.Fields(i).Type = adWChar
            Currencies.Fields(i).Len = 3


            ' Field Format
            i = i + 1
            Currencies.Fields(i).Name = "Format"
            Currencies.Fields(i).Type = adInteger


            ' Field Entered By
            i = i + 1
            Currencies.Fields(i).Name = "Entered By"
            Currencies.Fields(i).Type = adWChar
            Currencies.Fields(i).Len = 10


            ' Field Date Entered
            i = i + 1
            Currencies.Fields(i).Name = "Date Entered"
            Currencies.Fields(i).Type = adDate


            ' Field Updated By
            i = i + 1
            Currencies.Fields(i).Name = "Updated By"
            Currencies.Fields(i).Type = adWChar
            Currencies.Fields(i).Len = 10


            ' Field Date Updated
            i = i + 1
            Currencies.Fields(i).Name = "Date Updated"
            Currencies.Fields(i).Type = adDate


            ' Index
            Currencies.Indexes(0).Name = "PrimaryKey"
            Currencies.Indexes(0).Fields(0).Name = "Currency"
            Currencies.Indexes(0).PrimaryKey = True


            Currencies.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB005 with five columns. Unlike the other tables, its primary key is the second
    ''' index, AcrProCodeKey on the 20-character AcrProCode, while the first index, AcrModNrKey, is
    ''' non-primary.
    ''' </summary>
    Private Sub MakeMLB005()
        Try

            ReDim MLB005.Fields(4)
            ReDim MLB005.Indexes(1)
            ReDim MLB005.Indexes(0).Fields(0)
            ReDim MLB005.Indexes(1).Fields(0)

            MLB005.Name = "MLB005"
            ' Field AcrProCode
            Dim i As Short = 0
            MLB005.Fields(i).Name = "AcrProCode"
            MLB005.Fields(i).Type = adWChar
            MLB005.Fields(i).Len = 20

            ' Field AcrModNr
            i = i + 1
            MLB005.Fields(i).Name = "AcrModNr"
            MLB005.Fields(i).Type = adSmallInt

            ' Field AcrProcess
            i = i + 1
            MLB005.Fields(i).Name = "AcrProcess"
            MLB005.Fields(i).Type = adWChar
            MLB005.Fields(i).Len = 50

            ' Field AcrRead
            i = i + 1
            MLB005.Fields(i).Name = "AcrRead"
            MLB005.Fields(i).Type = adSmallInt

            ' Field AcrWrite
            i = i + 1
            MLB005.Fields(i).Name = "AcrWrite"
            MLB005.Fields(i).Type = adSmallInt

            ' Index
            MLB005.Indexes(0).Name = "AcrModNrKey"
            MLB005.Indexes(0).Fields(0).Name = "AcrModNr"
            MLB005.Indexes(0).PrimaryKey = False

            MLB005.Indexes(1).Name = "AcrProCodeKey"
            MLB005.Indexes(1).Fields(0).Name = "AcrProCode"
            MLB005.Indexes(1).PrimaryKey = True


            MLB005.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Defines MLB001, the widest table here, with 54 columns at indexes 0 to 53, keyed by the
    ''' auto-increment Cpynum through the single index CpynumKey. Eight of its columns are Boolean,
    ''' and each one appends its name to BitDefault, which ends with bound 7.
    ''' </summary>
    Private Sub MakeMLB001()
        Try
            ' Fields(53) must equal the final value of i. Counting the blocks below, i reaches 53
            ' at Updated By, so adding one more column means raising this bound to 54.
            ReDim MLB001.Fields(53)
            ReDim MLB001.Indexes(0)
            ReDim MLB001.Indexes(0).Fields(0)
            MLB001.Name = "MLB001"
            ' Field Cpynum
            Dim i As Short = 0
            MLB001.Fields(i).Name = "Cpynum"
            MLB001.Fields(i).Type = adInteger
            MLB001.Fields(i).AuotoInc = True
            ' Field Cpyshon
            i = i + 1
            MLB001.Fields(i).Name = "Cpyshon"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field Cpyname
            i = i + 1
            MLB001.Fields(i).Name = "Cpyname"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyaddr1
            i = i + 1
            MLB001.Fields(i).Name = "Cpyaddr1"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyaddr2
            i = i + 1
            MLB001.Fields(i).Name = "Cpyaddr2"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyaddr3
            i = i + 1
            MLB001.Fields(i).Name = "Cpyaddr3"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyaddr4
            i = i + 1
            MLB001.Fields(i).Name = "Cpyaddr4"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyzipc
            i = i + 1
            MLB001.Fields(i).Name = "Cpyzipc"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 6
            ' Field Cpyplace
            i = i + 1
            MLB001.Fields(i).Name = "Cpyplace"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 25
            ' Field Cpycount
            i = i + 1
            MLB001.Fields(i).Name = "Cpycount"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 3
            ' Field Cpyphone
            i = i + 1
            MLB001.Fields(i).Name = "Cpyphone"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Cpyfax
            i = i + 1
            MLB001.Fields(i).Name = "Cpyfax"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Cpytelex
            i = i + 1
            MLB001.Fields(i).Name = "Cpytelex"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Cpycellu
            i = i + 1
            MLB001.Fields(i).Name = "Cpycellu"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Cpypager
            i = i + 1
            MLB001.Fields(i).Name = "Cpypager"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Cpypaswr
            i = i + 1
            MLB001.Fields(i).Name = "Cpypaswr"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field Cpymdb
            i = i + 1
            MLB001.Fields(i).Name = "Cpymdb"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 250
            ' Field Cpycomm1
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm1"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm2
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm2"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm3
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm3"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm4
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm4"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm5
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm5"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm6
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm6"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm7
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm7"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm8
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm8"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm9
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm9"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpycomm10
            i = i + 1
            MLB001.Fields(i).Name = "Cpycomm10"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 30
            ' Field Cpyvatnum
            i = i + 1
            MLB001.Fields(i).Name = "Cpyvatnum"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field Cpyvatrefund
            i = i + 1
            MLB001.Fields(i).Name = "Cpyvatrefund"
            ' Cpyvatrefund and CpyTolAmount further down are the only Double columns in MLB001.
            MLB001.Fields(i).Type = adDouble
            ' Field Cpybirreg
            i = i + 1
            MLB001.Fields(i).Name = "Cpybirreg"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field Cpycurr
            i = i + 1
            MLB001.Fields(i).Name = "Cpycurr"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 3
            ' Field Cpyround
            i = i + 1
            MLB001.Fields(i).Name = "Cpyround"
            MLB001.Fields(i).Type = adSmallInt
            ' Field CpyVATOnPayment
            i = i + 1
            MLB001.Fields(i).Name = "CpyVATOnPayment"
            MLB001.Fields(i).Type = adBoolean
            ' First Boolean column: BitDefault(0). The later Boolean columns take slots 1 to 7 in
            ' column order, and each ReDim Preserve extends the list by one while keeping the
            ' names already stored.
            ReDim Preserve MLB001.BitDefault(0)
            MLB001.BitDefault(0) = "CpyVATOnPayment"
            ' Field Cpydtaid
            i = i + 1
            MLB001.Fields(i).Name = "Cpydtaid"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 5
            ' Field Cpyvesrnr
            i = i + 1
            MLB001.Fields(i).Name = "Cpyvesrnr"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 11
            ' Field Cpyvesr5digit
            i = i + 1
            MLB001.Fields(i).Name = "Cpyvesr5digit"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(1)
            MLB001.BitDefault(1) = "Cpyvesr5digit"
            ' Field Cpybesr
            i = i + 1
            MLB001.Fields(i).Name = "Cpybesr"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(2)
            MLB001.BitDefault(2) = "Cpybesr"
            ' Field CpyESRP
            i = i + 1
            MLB001.Fields(i).Name = "CpyESRP"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(3)
            MLB001.BitDefault(3) = "CpyESRP"
            ' Field CpyBCNr
            i = i + 1
            MLB001.Fields(i).Name = "CpyBCNr"
            MLB001.Fields(i).Type = adInteger
            ' Field CpyTNNr
            i = i + 1
            MLB001.Fields(i).Name = "CpyTNNr"
            MLB001.Fields(i).Type = adInteger
            ' Field CpyESRAccount
            i = i + 1
            MLB001.Fields(i).Name = "CpyESRAccount"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field CpyAdvAccount
            i = i + 1
            MLB001.Fields(i).Name = "CpyAdvAccount"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field CpyDiscAccount
            i = i + 1
            MLB001.Fields(i).Name = "CpyDiscAccount"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field CpyTolDays
            i = i + 1
            MLB001.Fields(i).Name = "CpyTolDays"
            MLB001.Fields(i).Type = adSmallInt
            ' Field CpyTolAmount
            i = i + 1
            MLB001.Fields(i).Name = "CpyTolAmount"
            MLB001.Fields(i).Type = adDouble
            ' Field CpyEnableESR
            i = i + 1
            MLB001.Fields(i).Name = "CpyEnableESR"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(4)
            MLB001.BitDefault(4) = "CpyEnableESR"
            ' Field CpyEnableDTA
            i = i + 1
            MLB001.Fields(i).Name = "CpyEnableDTA"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(5)
            MLB001.BitDefault(5) = "CpyEnableDTA"
            ' Field CpyUseExchMLF010
            i = i + 1
            MLB001.Fields(i).Name = "CpyUseExchMLF010"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(6)
            ' Each BitDefault entry repeats, exactly, the column name set a few lines above it.
            MLB001.BitDefault(6) = "CpyUseExchMLF010"
            ' Field CpyTrusteeExprtDone
            i = i + 1
            MLB001.Fields(i).Name = "CpyTrusteeExprtDone"
            MLB001.Fields(i).Type = adBoolean
            ReDim Preserve MLB001.BitDefault(7)
            MLB001.BitDefault(7) = "CpyTrusteeExprtDone"
            ' Field CpyDBPassword
            i = i + 1
            MLB001.Fields(i).Name = "CpyDBPassword"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 20
            ' Field Date Entered
            i = i + 1
            MLB001.Fields(i).Name = "Date Entered"
            MLB001.Fields(i).Type = adDate
            ' Field Entered By
            i = i + 1
            MLB001.Fields(i).Name = "Entered By"
            MLB001.Fields(i).Type = adWChar
            MLB001.Fields(i).Len = 10
            ' Field Date Updated
            i = i + 1
            MLB001.Fields(i).Name = "Date Updated"
            MLB001.Fields(i).Type = adDate
            ' Field Updated By
            i = i + 1
            MLB001.Fields(i).Name = "Updated By"
            MLB001.Fields(i).Type = adWChar
            ' Updated By is the column at index 53, the last slot allowed by Fields(53).
            MLB001.Fields(i).Len = 10
            ' Index
            MLB001.Indexes(0).Name = "CpynumKey"
            MLB001.Indexes(0).Fields(0).Name = "Cpynum"
            MLB001.Indexes(0).PrimaryKey = True

            MLB001.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Table 1 under nWhichDB 1. Code holds up to six characters and alone forms the primary key,
    ''' and Text holds up to 250 characters.
    ''' </summary>
    Private Sub MakeCTF()
        Try
            ReDim CTF.Fields(1)
            ReDim CTF.Indexes(0)
            ReDim CTF.Indexes(0).Fields(0)

            CTF.Name = "CTF"
            ' Field Code
            CTF.Fields(0).Name = "Code"
            CTF.Fields(0).Type = adWChar
            CTF.Fields(0).Len = 6

            ' Field Text

            CTF.Fields(1).Name = "Text"
            CTF.Fields(1).Type = adWChar
            CTF.Fields(1).Len = 250

            ' Index
            CTF.Indexes(0).Name = "PrimaryKey"
            ' CTF's only index is its primary key, so CTF.Indexes(0).Fields(0) gets just this one
            ' name.
            CTF.Indexes(0).Fields(0).Name = "Code"
            CTF.Indexes(0).PrimaryKey = True

            CTF.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
