' Builds the in-memory schema definitions for seven tables (Scan2PDF, UserInfo, ESRInfo, BankNr,
' Labels, CTF and MLB001), with one private method per table that writes only to its own member of
' the partial class. Each method follows the same order: size the Fields and Indexes arrays (and
' BitDefault where the table has boolean columns), set the table Name, fill every column's name,
' type code and, for text, length, then name the key columns and set SetDefault. The methods share
' no state with each other, so they can run in any order. Inside each method, every array must be
' sized before its slots are written.
Imports vallaTro
Imports melraNo
Imports quanoNex
Imports ixleNia
Imports fenmeTia

Partial Public Class ctService

#Region "Tabelle Schema definieren"

    ''' <summary>
    ''' Builds the six-column Scan2PDF definition. ReDim takes an upper bound, not a count, so
    ''' Fields(5) gives slots 0 to 5, and one index with one key field gives a single-column primary
    ''' key on Nr.
    ''' </summary>
    Private Sub MainScan2PDF()

        Try
            ' To add a column, raise this bound first, for example to 6 before writing Fields(6).
            ' Writing past the bound raises an exception, which jumps to the Catch and leaves
            ' every later entry unassigned.
            ReDim Scan2PDF.Fields(5)    'number of fields
            ReDim Scan2PDF.Indexes(0)
            ' The outer Indexes array is sized first because this ReDim reaches through
            ' Indexes(0). Each index entry then gets its own Fields array, sized to its number of
            ' key columns.
            ReDim Scan2PDF.Indexes(0).Fields(0)
            Scan2PDF.Name = "Scan2PDF"

            Scan2PDF.Fields(0).Name = "Nr"
            ' The literal codes follow ADO's data type numbering, the same scheme as the named
            ' adWChar and adBoolean constants: 3 is adInteger, 7 adDate, 2 adSmallInt and 5
            ' adDouble.
            Scan2PDF.Fields(0).Type = 3 ' 3 = Integer
            ' Nr is both auto-incremented and the primary key, so rows are identified by a
            ' generated number rather than by any content column.
            Scan2PDF.Fields(0).AuotoInc = True

            Scan2PDF.Fields(1).Name = "DocDate"
            Scan2PDF.Fields(1).Type = 7 '7 = Date

            Scan2PDF.Fields(2).Name = "ObjectNr"
            Scan2PDF.Fields(2).Type = 3 ' 3 = Integer

            Scan2PDF.Fields(3).Name = "SerialNr"
            ' Len is set only on text columns; integer, date and boolean columns leave it unset
            ' throughout the file.
            Scan2PDF.Fields(3).Type = adWChar 'Text
            Scan2PDF.Fields(3).Len = 30

            Scan2PDF.Fields(4).Name = "Description"
            Scan2PDF.Fields(4).Type = adWChar 'Text
            Scan2PDF.Fields(4).Len = 250

            Scan2PDF.Fields(5).Name = "PDF"
            Scan2PDF.Fields(5).Type = adWChar 'Text
            Scan2PDF.Fields(5).Len = 255


            'Primary key
            Scan2PDF.Indexes(0).Name = "PrimaryKey"
            ' Index columns are referred to by name string, so renaming a field means changing the
            ' matching index entry as well.
            Scan2PDF.Indexes(0).Fields(0).Name = "Nr"
            Scan2PDF.Indexes(0).PrimaryKey = True

            ' SetDefault is False here and in every other definition except MLB001.
            Scan2PDF.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the seven-column UserInfo definition (Fields(6)), keyed by the auto-incremented Id.
    ''' </summary>
    Private Sub MainUserInfo()

        Try
            ReDim UserInfo.Fields(6)    'number of fields
            ReDim UserInfo.Indexes(0)
            ReDim UserInfo.Indexes(0).Fields(0)
            UserInfo.Name = "UserInfo"

            UserInfo.Fields(0).Name = "Id"
            UserInfo.Fields(0).Type = 3 ' 3 = Integer
            UserInfo.Fields(0).AuotoInc = True

            UserInfo.Fields(1).Name = "ModuleName"
            ' The UserInfo text columns use adLongVarWChar (203), unlike the adWChar used
            ' elsewhere in the file, yet each still carries a Len (100 here, 250 for LicPath).
            UserInfo.Fields(1).Type = adLongVarWChar ' 203 = Text
            UserInfo.Fields(1).Len = 100

            UserInfo.Fields(2).Name = "UserName"
            UserInfo.Fields(2).Type = adLongVarWChar '203  'Text
            UserInfo.Fields(2).Len = 100

            UserInfo.Fields(3).Name = "ComputerName"
            UserInfo.Fields(3).Type = adLongVarWChar ' 203  'Text
            UserInfo.Fields(3).Len = 100

            UserInfo.Fields(4).Name = "LoginName"
            UserInfo.Fields(4).Type = adLongVarWChar '203  'Text
            UserInfo.Fields(4).Len = 100

            UserInfo.Fields(5).Name = "LicFile"
            UserInfo.Fields(5).Type = adLongVarWChar '203  'Text
            UserInfo.Fields(5).Len = 100

            UserInfo.Fields(6).Name = "LicPath"
            UserInfo.Fields(6).Type = adLongVarWChar '203  'Text
            UserInfo.Fields(6).Len = 250

            'Primary key
            UserInfo.Indexes(0).Name = "PrimaryKey"
            ' Single-column primary key on Id, laid out the same way as Scan2PDF's key on Nr.
            UserInfo.Indexes(0).Fields(0).Name = "Id"
            UserInfo.Indexes(0).PrimaryKey = True

            UserInfo.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the 18-column ESRInfo definition (Fields(17)), with two indexes and a five-slot
    ''' BitDefault list for its boolean columns.
    ''' </summary>
    Private Sub MainESRInfo()

        Try
            ReDim ESRInfo.Fields(17)    'number of fields
            ' Indexes(1) gives two index entries: the primary key in slot 0 and a secondary index
            ' in slot 1.
            ReDim ESRInfo.Indexes(1)
            ReDim ESRInfo.Indexes(0).Fields(0)
            ' The secondary index needs two key columns, so its Fields bound is 1, while the
            ' primary key's bound stays 0.
            ReDim ESRInfo.Indexes(1).Fields(1)    'number of index key fields
            ' BitDefault(4) gives five slots, one for each adBoolean column: EnableESR,
            ' VESR5Digit, BESR, ESR01 and ESR03. Adding a boolean column means raising this bound
            ' and filling the next free slot, otherwise the write raises an exception.
            ReDim ESRInfo.BitDefault(4)
            ESRInfo.Name = "ESRInfo"

            ESRInfo.Fields(0).Name = "Nr"
            ESRInfo.Fields(0).Type = 3 ' 3 = Integer
            ESRInfo.Fields(0).AuotoInc = True

            ESRInfo.Fields(1).Name = "Company"
            ESRInfo.Fields(1).Type = 3 ' 3 = Integer

            ESRInfo.Fields(2).Name = "Description"
            ESRInfo.Fields(2).Type = adWChar 'Text
            ESRInfo.Fields(2).Len = 50

            ESRInfo.Fields(3).Name = "EnableESR"
            ESRInfo.Fields(3).Type = adBoolean ' Bit, Yes/No
            ' Each boolean column's name is copied into BitDefault right after its type is set, so
            ' the two lists stay in step column by column.
            ESRInfo.BitDefault(0) = "EnableESR"

            ESRInfo.Fields(4).Name = "VESR5Digit"
            ESRInfo.Fields(4).Type = adBoolean ' Bit, Yes/No
            ESRInfo.BitDefault(1) = "VESR5Digit"

            ESRInfo.Fields(5).Name = "VESRNr"
            ESRInfo.Fields(5).Type = adWChar 'Text
            ESRInfo.Fields(5).Len = 11

            ESRInfo.Fields(6).Name = "BESR"
            ESRInfo.Fields(6).Type = adBoolean ' Bit, Yes/No
            ESRInfo.BitDefault(2) = "BESR"

            ESRInfo.Fields(7).Name = "BCNr"
            ESRInfo.Fields(7).Type = 3 ' 3 = Integer

            ESRInfo.Fields(8).Name = "TNNr"
            ESRInfo.Fields(8).Type = 3 ' 3 = Integer

            ESRInfo.Fields(9).Name = "ESR00"
            ' Type 2 is ADO's small integer. ESR00, ESR02 and ESR09 to ESR12 use it, while BCNr
            ' and TNNr use the wider integer code 3.
            ESRInfo.Fields(9).Type = 2 ' 2 = Short Integer

            ESRInfo.Fields(10).Name = "ESR01"
            ESRInfo.Fields(10).Type = adBoolean ' Bit, Yes/No
            ESRInfo.BitDefault(3) = "ESR01"

            ESRInfo.Fields(11).Name = "ESR02"
            ESRInfo.Fields(11).Type = 2 ' 2 = Short Integer

            ESRInfo.Fields(12).Name = "ESR03"
            ESRInfo.Fields(12).Type = adBoolean ' Bit, Yes/No
            ESRInfo.BitDefault(4) = "ESR03"

            ESRInfo.Fields(13).Name = "ESR09"
            ESRInfo.Fields(13).Type = 2 ' 2 = Short Integer

            ESRInfo.Fields(14).Name = "ESR10"
            ESRInfo.Fields(14).Type = 2 ' 2 = Short Integer

            ESRInfo.Fields(15).Name = "ESR11"
            ESRInfo.Fields(15).Type = 2 ' 2 = Short Integer

            ESRInfo.Fields(16).Name = "BankBC"
            ESRInfo.Fields(16).Type = adWChar 'Text
            ESRInfo.Fields(16).Len = 20

            ESRInfo.Fields(17).Name = "ESR12"
            ESRInfo.Fields(17).Type = 2 ' 2 = Short Integer


            'Primary key
            ESRInfo.Indexes(0).Name = "PrimaryKey"
            ESRInfo.Indexes(0).Fields(0).Name = "Nr"
            ESRInfo.Indexes(0).PrimaryKey = True

            'secondary
            ESRInfo.Indexes(1).Name = "SecondaryKey"
            ESRInfo.Indexes(1).Fields(0).Name = "Company"
            ESRInfo.Indexes(1).Fields(1).Name = "Description"
            ' PrimaryKey False marks this as a plain index over the pair Company and Description,
            ' listed in that column order.
            ESRInfo.Indexes(1).PrimaryKey = False

            ESRInfo.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the 23-column BankNr definition (Fields(22)). It has no auto-increment column and
    ''' three indexes: a composite primary key and two single-column secondary indexes.
    ''' </summary>
    Private Sub MainBankNr()

        Try
            ReDim BankNr.Fields(22)    'number of fields
            ReDim BankNr.Indexes(2)
            ' Key column bounds per index: 1 for the two-column primary key, and 0 for each of
            ' NameKey and Address2Key.
            ReDim BankNr.Indexes(0).Fields(1)
            ReDim BankNr.Indexes(1).Fields(0)
            ReDim BankNr.Indexes(2).Fields(0)
            BankNr.Name = "BankNr"

            BankNr.Fields(0).Name = "BnkGroup"
            BankNr.Fields(0).Type = 3 ' 3 = Integer

            BankNr.Fields(1).Name = "BnkBCNr"
            BankNr.Fields(1).Type = 3 ' 3 = Integer

            BankNr.Fields(2).Name = "BnkBranchID"
            BankNr.Fields(2).Type = 3 ' 3 = Integer

            BankNr.Fields(3).Name = "BnkNewBCNr"
            BankNr.Fields(3).Type = 3 ' 3 = Integer

            BankNr.Fields(4).Name = "BnkSICNr"
            BankNr.Fields(4).Type = 3 ' 3 = Integer

            BankNr.Fields(5).Name = "BnkHeadQrts"
            BankNr.Fields(5).Type = 3 ' 3 = Integer

            BankNr.Fields(6).Name = "BnkBCType"
            BankNr.Fields(6).Type = 3 ' 3 = Integer

            BankNr.Fields(7).Name = "BnkDate"
            BankNr.Fields(7).Type = 7 '7 = Date

            BankNr.Fields(8).Name = "BnkSICPart"
            BankNr.Fields(8).Type = 3 ' 3 = Integer

            BankNr.Fields(9).Name = "BnkEuroSICPart"
            BankNr.Fields(9).Type = 3 ' 3 = Integer

            BankNr.Fields(10).Name = "BnkLanguage"
            BankNr.Fields(10).Type = 3 ' 3 = Integer

            BankNr.Fields(11).Name = "BnkShoName"
            BankNr.Fields(11).Type = adWChar 'Text
            BankNr.Fields(11).Len = 15

            BankNr.Fields(12).Name = "BnkName"
            BankNr.Fields(12).Type = adWChar 'Text
            BankNr.Fields(12).Len = 60

            BankNr.Fields(13).Name = "BnkAddress"
            BankNr.Fields(13).Type = adWChar 'Text
            BankNr.Fields(13).Len = 35

            BankNr.Fields(14).Name = "BnkPostAddress"
            BankNr.Fields(14).Type = adWChar 'Text
            BankNr.Fields(14).Len = 35

            BankNr.Fields(15).Name = "BnkZipCode"
            BankNr.Fields(15).Type = adWChar 'Text
            BankNr.Fields(15).Len = 10

            BankNr.Fields(16).Name = "BnkPlace"
            BankNr.Fields(16).Type = adWChar 'Text
            BankNr.Fields(16).Len = 35

            BankNr.Fields(17).Name = "BnkPhone"
            BankNr.Fields(17).Type = adWChar 'Text
            BankNr.Fields(17).Len = 18

            BankNr.Fields(18).Name = "BnkFax"
            BankNr.Fields(18).Type = adWChar 'Text
            BankNr.Fields(18).Len = 18

            BankNr.Fields(19).Name = "BnkCntryDialCode"
            BankNr.Fields(19).Type = adWChar 'Text
            BankNr.Fields(19).Len = 5

            BankNr.Fields(20).Name = "BnkCntryCode"
            BankNr.Fields(20).Type = adWChar 'Text
            ' BnkCntryCode has room for exactly two characters, the shortest text column in this
            ' table.
            BankNr.Fields(20).Len = 2

            BankNr.Fields(21).Name = "BnkGiroAcct"
            BankNr.Fields(21).Type = adWChar 'Text
            BankNr.Fields(21).Len = 12

            BankNr.Fields(22).Name = "BnkSWIFTAdd"
            BankNr.Fields(22).Type = adWChar 'Text
            BankNr.Fields(22).Len = 14


            'Primary key
            BankNr.Indexes(0).Name = "PrimaryKey"
            ' The primary key is the pair BnkBCNr plus BnkBranchID. For example, BnkBCNr 100 with
            ' branch IDs 0 and 1 gives two distinct key values.
            BankNr.Indexes(0).Fields(0).Name = "BnkBCNr"
            BankNr.Indexes(0).Fields(1).Name = "BnkBranchID"
            BankNr.Indexes(0).PrimaryKey = True

            'secondary
            BankNr.Indexes(1).Name = "NameKey"
            BankNr.Indexes(1).Fields(0).Name = "BnkName"
            BankNr.Indexes(1).PrimaryKey = False

            ' The second secondary index covers BnkAddress alone. Like NameKey, it is marked
            ' non-primary.
            BankNr.Indexes(2).Name = "Address2Key"
            BankNr.Indexes(2).Fields(0).Name = "BnkAddress"
            BankNr.Indexes(2).PrimaryKey = False

            BankNr.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the four-column Labels definition. Its primary key spans three columns, so
    ''' Indexes(0).Fields is sized with bound 2.
    ''' </summary>
    Private Sub MainLabels()

        Try
            ReDim Labels.Fields(3)    'number of fields
            ReDim Labels.Indexes(0)
            ReDim Labels.Indexes(0).Fields(2)
            Labels.Name = "Labels"

            Labels.Fields(0).Name = "CompanyNr"
            ' CompanyNr uses the small integer code 2, while the integer keys in the other tables
            ' use code 3.
            Labels.Fields(0).Type = 2 ' Short Integer

            Labels.Fields(1).Name = "Type"
            Labels.Fields(1).Type = adWChar ' Text
            Labels.Fields(1).Len = 25

            Labels.Fields(2).Name = "Code"
            Labels.Fields(2).Type = adWChar ' Text
            Labels.Fields(2).Len = 6

            Labels.Fields(3).Name = "Text"
            Labels.Fields(3).Type = adWChar ' Text
            Labels.Fields(3).Len = 250

            'Primary key
            Labels.Indexes(0).Name = "PrimaryKey"
            ' The key order is CompanyNr, Type, Code. The same Code can therefore appear once for
            ' each combination of company and Type, for example company 1 and company 2 with the
            ' same Type and Code are separate rows.
            Labels.Indexes(0).Fields(0).Name = "CompanyNr"
            Labels.Indexes(0).Fields(1).Name = "Type"
            Labels.Indexes(0).Fields(2).Name = "Code"
            Labels.Indexes(0).PrimaryKey = True

            Labels.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the two-column CTF definition, keyed by Code alone. Its Code and Text lengths (6 and
    ''' 250) match those of Labels.
    ''' </summary>
    Private Sub MainCTF()

        Try
            ReDim CTF.Fields(1)    'number of fields
            ReDim CTF.Indexes(0)
            ReDim CTF.Indexes(0).Fields(0)
            CTF.Name = "CTF"

            CTF.Fields(0).Name = "Code"
            CTF.Fields(0).Type = adWChar ' Text
            CTF.Fields(0).Len = 6

            CTF.Fields(1).Name = "Text"
            CTF.Fields(1).Type = adWChar ' Text
            CTF.Fields(1).Len = 250

            'Primary key
            CTF.Indexes(0).Name = "PrimaryKey"
            ' Here Code by itself is the primary key, so each Code value can appear only once in
            ' this table, unlike in Labels.
            CTF.Indexes(0).Fields(0).Name = "Code"
            CTF.Indexes(0).PrimaryKey = True

            CTF.SetDefault = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the 44-column MLB001 definition (Fields(43)), with eight boolean columns, no index
    ''' and SetDefault True.
    ''' </summary>
    Private Sub MainMLB001()

        Try
            ReDim MLB001.Fields(43)    'number of fields
            ' ReDim with bound -1 creates a zero-length array, so MLB001 has no index entries at
            ' all, and no Indexes(n).Fields array is sized or written.
            ReDim MLB001.Indexes(-1)
            ' Eight slots, one per adBoolean column: CpyBESR, CpyEnableDTA, CpyEnableESR, CpyESRP,
            ' CpyTrusteeExprtDone, CpyUseExchMLF010, CpyVATOnPayment and Cpyvesr5digit.
            ReDim MLB001.BitDefault(7)
            MLB001.Name = "MLB001"

            ' Columns are listed in case-insensitive text order of their names, which is why
            ' Cpycomm10 sits between Cpycomm1 and Cpycomm2. A new column can be slotted in by
            ' name, but every later index must then shift by one.
            MLB001.Fields(0).Name = "Cpyaddr1"
            MLB001.Fields(0).Type = adWChar 'Text
            MLB001.Fields(0).Len = 30

            MLB001.Fields(1).Name = "Cpyaddr2"
            MLB001.Fields(1).Type = adWChar 'Text
            MLB001.Fields(1).Len = 30

            MLB001.Fields(2).Name = "Cpyaddr3"
            MLB001.Fields(2).Type = adWChar 'Text
            MLB001.Fields(2).Len = 30

            MLB001.Fields(3).Name = "Cpyaddr4"
            MLB001.Fields(3).Type = adWChar 'Text
            MLB001.Fields(3).Len = 30

            MLB001.Fields(4).Name = "CpyAdvAccount"
            MLB001.Fields(4).Type = adWChar 'Text
            MLB001.Fields(4).Len = 10

            MLB001.Fields(5).Name = "CpyBCNr"
            MLB001.Fields(5).Type = 3 ' 3 = Integer

            MLB001.Fields(6).Name = "CpyBESR"
            MLB001.Fields(6).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(0) = "CpyBESR"

            MLB001.Fields(7).Name = "Cpycellu"
            MLB001.Fields(7).Type = adWChar 'Text
            MLB001.Fields(7).Len = 20

            MLB001.Fields(8).Name = "Cpycomm1"
            MLB001.Fields(8).Type = adWChar 'Text
            MLB001.Fields(8).Len = 30

            MLB001.Fields(9).Name = "Cpycomm10"
            MLB001.Fields(9).Type = adWChar 'Text
            MLB001.Fields(9).Len = 30

            MLB001.Fields(10).Name = "Cpycomm2"
            MLB001.Fields(10).Type = adWChar 'Text
            MLB001.Fields(10).Len = 30

            MLB001.Fields(11).Name = "Cpycomm3"
            MLB001.Fields(11).Type = adWChar 'Text
            MLB001.Fields(11).Len = 30

            MLB001.Fields(12).Name = "Cpycomm4"
            MLB001.Fields(12).Type = adWChar 'Text
            MLB001.Fields(12).Len = 30

            MLB001.Fields(13).Name = "Cpycomm5"
            MLB001.Fields(13).Type = adWChar 'Text
            MLB001.Fields(13).Len = 30

            MLB001.Fields(14).Name = "Cpycomm6"
            MLB001.Fields(14).Type = adWChar 'Text
            MLB001.Fields(14).Len = 30

            MLB001.Fields(15).Name = "Cpycomm7"
            MLB001.Fields(15).Type = adWChar 'Text
            MLB001.Fields(15).Len = 30

            MLB001.Fields(16).Name = "Cpycomm8"
            MLB001.Fields(16).Type = adWChar 'Text
            MLB001.Fields(16).Len = 30

            MLB001.Fields(17).Name = "Cpycomm9"
            MLB001.Fields(17).Type = adWChar 'Text
            MLB001.Fields(17).Len = 30

            MLB001.Fields(18).Name = "Cpycount"
            MLB001.Fields(18).Type = adWChar 'Text
            MLB001.Fields(18).Len = 3

            MLB001.Fields(19).Name = "CpyDiscAccount"
            MLB001.Fields(19).Type = adWChar 'Text
            MLB001.Fields(19).Len = 10

            MLB001.Fields(20).Name = "CpyDTAid"
            MLB001.Fields(20).Type = adWChar 'Text
            MLB001.Fields(20).Len = 5

            MLB001.Fields(21).Name = "CpyEnableDTA"
            MLB001.Fields(21).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(1) = "CpyEnableDTA"

            MLB001.Fields(22).Name = "CpyEnableESR"
            MLB001.Fields(22).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(2) = "CpyEnableESR"

            MLB001.Fields(23).Name = "CpyESRAccount"
            MLB001.Fields(23).Type = adWChar 'Text
            MLB001.Fields(23).Len = 10

            MLB001.Fields(24).Name = "CpyESRP"
            MLB001.Fields(24).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(3) = "CpyESRP"

            MLB001.Fields(25).Name = "Cpyfax"
            MLB001.Fields(25).Type = adWChar 'Text
            MLB001.Fields(25).Len = 20

            MLB001.Fields(26).Name = "Cpymdb"
            MLB001.Fields(26).Type = adWChar 'Text
            MLB001.Fields(26).Len = 250

            MLB001.Fields(27).Name = "Cpyname"
            MLB001.Fields(27).Type = adWChar 'Text
            MLB001.Fields(27).Len = 30

            MLB001.Fields(28).Name = "Cpynum"
            MLB001.Fields(28).Type = 3 ' 3 = Integer
            ' Cpynum is auto-incremented even though it is neither the first column nor part of
            ' any index, since this table defines none.
            MLB001.Fields(28).AuotoInc = True

            MLB001.Fields(29).Name = "Cpypager"
            MLB001.Fields(29).Type = adWChar 'Text
            MLB001.Fields(29).Len = 20

            MLB001.Fields(30).Name = "Cpypaswr"
            MLB001.Fields(30).Type = adWChar 'Text
            MLB001.Fields(30).Len = 10

            MLB001.Fields(31).Name = "Cpyphone"
            MLB001.Fields(31).Type = adWChar 'Text
            MLB001.Fields(31).Len = 20

            MLB001.Fields(32).Name = "Cpyplace"
            MLB001.Fields(32).Type = adWChar 'Text
            MLB001.Fields(32).Len = 25

            MLB001.Fields(33).Name = "Cpyshon"
            MLB001.Fields(33).Type = adWChar 'Text
            MLB001.Fields(33).Len = 10

            MLB001.Fields(34).Name = "Cpytelex"
            MLB001.Fields(34).Type = adWChar 'Text
            MLB001.Fields(34).Len = 20

            MLB001.Fields(35).Name = "CpyTNNr"
            MLB001.Fields(35).Type = 3 ' 3 = Integer

            MLB001.Fields(36).Name = "CpyTolAmount"
            ' Code 5, ADO's double, is used only here in the whole file.
            MLB001.Fields(36).Type = 5 ' 5 = Double

            MLB001.Fields(37).Name = "CpyTolDays"
            MLB001.Fields(37).Type = 2 ' 2 = Short Integer

            MLB001.Fields(38).Name = "CpyTrusteeExprtDone"
            MLB001.Fields(38).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(4) = "CpyTrusteeExprtDone"

            MLB001.Fields(39).Name = "CpyUseExchMLF010"
            MLB001.Fields(39).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(5) = "CpyUseExchMLF010"

            MLB001.Fields(40).Name = "CpyVATOnPayment"
            MLB001.Fields(40).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(6) = "CpyVATOnPayment"

            MLB001.Fields(41).Name = "Cpyvesr5digit"
            MLB001.Fields(41).Type = adBoolean ' Bit, Yes/No
            MLB001.BitDefault(7) = "Cpyvesr5digit"

            MLB001.Fields(42).Name = "CpyVESRNr"
            MLB001.Fields(42).Type = adWChar 'Text
            MLB001.Fields(42).Len = 11

            MLB001.Fields(43).Name = "Cpyzipc"
            MLB001.Fields(43).Type = adWChar 'Text
            MLB001.Fields(43).Len = 6

            ' This is the only definition in the file that sets SetDefault to True.
            MLB001.SetDefault = True

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
