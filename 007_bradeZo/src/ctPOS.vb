Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports quanoNex.innGlobal

''' <summary>
''' Holds one TableType layout for each POS table, fills those layouts in builder methods, and
''' creates a missing table by handing its layout to BLLDF.CreateTable. Each table has a number from
''' 1 to 25: GetTableNames gives its name, CreateTable picks its layout, and both check loops walk
''' the numbers in order. CheckPOS_Transactions then adds columns to POS Transactions when they are
''' absent, and g_nDatabaseType switches that SQL between the Access and SQL Server dialects.
''' </summary>
Public Class ctPOS
    ''' <summary>
    ''' These match the ADO DataTypeEnum codes and are stored in each field's Type. Len is set
    ''' only for adWChar fields.
    ''' </summary>
    Private Const adWChar As Integer = 130
    ''' <summary>
    ''' Date, boolean, double and integer fields in the layouts below set only Name and Type, never
    ''' Len.
    ''' </summary>
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    ''' <summary>
    ''' adSmallInt is used only for POS Transactions.Salesman and Salesmen Extension.[Drawer Nr];
    ''' every other whole-number column uses adInteger.
    ''' </summary>
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    ''' <summary>
    ''' adLongVarWChar is used for Stocks Extension.Artdesl1ex and POSGenText.Text. Like the other
    ''' types that are not adWChar, these fields set no Len.
    ''' </summary>
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Each TableType below holds one table's layout: a Name, a Fields array, an Indexes array and,
    ''' for some tables, a BitDefault list and a SetDefault flag. Each starts empty and is filled
    ''' only by its builder. CreateTable then passes it to BLLDF.CreateTable by number.
    ''' </summary>
    Dim POSCTF As melraNo.innGlobal.TableType
    Dim POSTrans As melraNo.innGlobal.TableType
    Dim GLBookings As melraNo.innGlobal.TableType
    Dim StockBookings As melraNo.innGlobal.TableType
    Dim NewGLBookings As melraNo.innGlobal.TableType
    Dim GLBookings2006 As melraNo.innGlobal.TableType
    Dim POSAccounts As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Filled by Salesmen_Extension and created as number 10.
    ''' </summary>
    Dim SalesmenEx As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Filled by Stocks_Extension and created as number 11.
    ''' </summary>
    Dim STockEx As melraNo.innGlobal.TableType
    Dim TenderTypes As melraNo.innGlobal.TableType
    Dim CustomerExt As melraNo.innGlobal.TableType
    Dim VATExtension As melraNo.innGlobal.TableType
    Dim ItemGroups As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Filled by POS_MoneyCount and created as number 12.
    ''' </summary>
    Dim POSMoneyCount As melraNo.innGlobal.TableType
    Dim POSFavorites As melraNo.innGlobal.TableType
    Dim POSTableplan As melraNo.innGlobal.TableType
    Dim POSGuest As melraNo.innGlobal.TableType
    Dim POSDrawer As melraNo.innGlobal.TableType
    Dim POSGastroStyle As melraNo.innGlobal.TableType
    Dim POSDiscount As melraNo.innGlobal.TableType
    Dim POSTemplate As melraNo.innGlobal.TableType
    Dim POSLinkItems As melraNo.innGlobal.TableType
    Dim POSGenText As melraNo.innGlobal.TableType
    Dim POSLstItemsLink As melraNo.innGlobal.TableType
    Dim POSLstLink As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Filled by CreatePOSGiftVoucherH and created as number 24. The detail layout below, number
    ''' 25, has a VoucherNr column of the same width.
    ''' </summary>
    Dim POSGVH As melraNo.innGlobal.TableType
    Dim POSGVD As melraNo.innGlobal.TableType

    ''' <summary>
    ''' Only compared with DataBaseType.Access; any other value gets the SQL Server syntax.
    ''' </summary>
    Dim g_nDatabaseType As Short

    ''' <summary>
    ''' Every existence test, table creation and SQL statement in this class goes through this
    ''' object, and the constructor is the only member that assigns it.
    ''' </summary>
    Dim BLLDF As vallaTro.DatabaseFunctionBL = Nothing

    Dim dtTemp As DataTable

    ''' <summary>
    ''' The database type picks the SQL dialect for every ALTER and UPDATE below. blldf1 runs
    ''' all statements and table creation, so it must be set before any other member is used.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        On Error Resume Next
        ' Read by CheckTblPOSCTF, CheckPOS_Transactions and the two Item Nr widenings to choose
        ' between Access and SQL Server statements. The table layouts do not depend on it.
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1

    End Sub

    Public WriteOnly Property dtColumn() As DataTable
        Set(ByVal Value As DataTable)
            dtTemp = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the layouts for table numbers 1 to 9. ReDim Fields(n) allocates n + 1 entries, 0
    ''' to n, so adding a field means raising the bound. On Error Resume Next hides an index
    ''' that is out of range, so a field written past the bound is silently left out of the
    ''' layout. ReDim without Preserve discards earlier contents, so calling this again starts
    ''' from fresh arrays.
    ''' </summary>
    Private Sub LoadTableDefinition()
        On Error Resume Next

        ' Bound 1 gives two fields, Code and Text. Indexes(0) and its one field entry are
        ' allocated before any index property is written, because the error handler would skip a
        ' write to an entry that does not exist.
        ReDim POSCTF.Fields(1)
        ReDim POSCTF.Indexes(0)
        ReDim POSCTF.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 1). The check loops test for existence by that name but
        ' create the table from this layout, so a mismatch makes the test and the created table
        ' refer to different names.
        POSCTF.Name = "POS CTF"

        POSCTF.Fields(0).Name = "Code"
        POSCTF.Fields(0).Type = adWChar
        ' Code, six characters wide, is the only key column, so each code can appear only once.
        POSCTF.Fields(0).Len = 6

        POSCTF.Fields(1).Name = "Text"
        POSCTF.Fields(1).Type = adWChar
        ' Len 250 equals the size CheckTblPOSCTF requires, so a table created from this layout
        ' already passes that size check and is not rebuilt.
        POSCTF.Fields(1).Len = 250

        ' Index fields refer to table fields by Name, and the names must match exactly.
        POSCTF.Indexes(0).Name = "PrimaryKey"
        POSCTF.Indexes(0).Fields(0).Name = "Code"
        POSCTF.Indexes(0).PrimaryKey = True

        ' Each of the nine layouts filled in this method sets SetDefault True. Salesmen_Extension,
        ' Stocks_Extension and POS_MoneyCount set it False, and the builders for numbers 13 to 25
        ' leave it unset.
        POSCTF.SetDefault = True

        ' Bound 13 gives fourteen fields, 0 to 13, and bound 4 gives five indexes. Unlike POS CTF,
        ' each index gets its own Fields ReDim below, because these indexes have one or two
        ' columns.
        ReDim POSTrans.Fields(13)
        ReDim POSTrans.Indexes(4)
        ' Must equal GetTableNames(1, 2), the name that both existence checks and
        ' CheckPOS_Transactions use for this table.
        POSTrans.Name = "POS Transactions"

        POSTrans.Fields(0).Name = "Transaction Nr"
        ' Transaction Nr has no AuotoInc, so its values come from whoever writes the rows. Several
        ' rows can share one Transaction Nr and are told apart by Key.
        POSTrans.Fields(0).Type = adInteger

        POSTrans.Fields(1).Name = "Key"
        POSTrans.Fields(1).Type = adInteger

        POSTrans.Fields(2).Name = "Code"
        POSTrans.Fields(2).Type = adWChar
        ' Code, two characters wide, is the second column of the TypeKey index.
        POSTrans.Fields(2).Len = 2

        POSTrans.Fields(3).Name = "Item Nr"
        POSTrans.Fields(3).Type = adWChar
        POSTrans.Fields(3).Len = 20

        POSTrans.Fields(4).Name = "Price"
        POSTrans.Fields(4).Type = adDouble

        POSTrans.Fields(5).Name = "Quantity"
        POSTrans.Fields(5).Type = adDouble

        POSTrans.Fields(6).Name = "Discount"
        POSTrans.Fields(6).Type = adDouble

        POSTrans.Fields(7).Name = "Amount"
        POSTrans.Fields(7).Type = adDouble

        POSTrans.Fields(8).Name = "Date"
        ' Date is a plain adDate column, and no index in this layout includes it.
        POSTrans.Fields(8).Type = adDate

        ' A small integer, so the values stay within -32768 to 32767.
        POSTrans.Fields(9).Name = "Salesman"
        POSTrans.Fields(9).Type = adSmallInt

        POSTrans.Fields(10).Name = "VAT Category"
        POSTrans.Fields(10).Type = adWChar
        ' Four characters wide, the same as Vatcat, BkgVATCode and Artvatcat in the other layouts.
        POSTrans.Fields(10).Len = 4

        POSTrans.Fields(11).Name = "Account Nr"
        POSTrans.Fields(11).Type = adWChar
        ' Ten characters wide, the same as [Account Nr] in POS Accounts and Bkgacctnum in the
        ' layout for number 6.
        POSTrans.Fields(11).Len = 10

        POSTrans.Fields(12).Name = "Booked"
        POSTrans.Fields(12).Type = adBoolean

        POSTrans.Fields(13).Name = "Closed"
        ' Closed is the only column of the ClosedKey index defined below.
        POSTrans.Fields(13).Type = adBoolean

        ' Composite primary key: Key must be unique within one Transaction Nr. Fields(1)
        ' allocates the two entries.
        ReDim POSTrans.Indexes(0).Fields(1)
        POSTrans.Indexes(0).Name = "PrimaryKey"
        POSTrans.Indexes(0).Fields(0).Name = "Transaction Nr"
        POSTrans.Indexes(0).Fields(1).Name = "Key"
        POSTrans.Indexes(0).PrimaryKey = True

        ' Indexes 1 to 4 leave PrimaryKey unset, so index 0 is the only one marked as the primary
        ' key.
        ReDim POSTrans.Indexes(1).Fields(1)
        POSTrans.Indexes(1).Name = "TypeKey"
        ' TypeKey starts with Transaction Nr like the primary key, but its second column is Code
        ' instead of Key.
        POSTrans.Indexes(1).Fields(0).Name = "Transaction Nr"
        POSTrans.Indexes(1).Fields(1).Name = "Code"

        ReDim POSTrans.Indexes(2).Fields(0)
        ' SalesmanKey indexes the adSmallInt Salesman column on its own.
        POSTrans.Indexes(2).Name = "SalesmanKey"
        POSTrans.Indexes(2).Fields(0).Name = "Salesman"

        ReDim POSTrans.Indexes(3).Fields(0)
        POSTrans.Indexes(3).Name = "TranKey"
        POSTrans.Indexes(3).Fields(0).Name = "Transaction Nr"

        ReDim POSTrans.Indexes(4).Fields(0)
        POSTrans.Indexes(4).Name = "ClosedKey"
        POSTrans.Indexes(4).Fields(0).Name = "Closed"

        POSTrans.SetDefault = True

        ' Six fields, 0 to 5, with a single-column key on the auto-numbered Nr.
        ReDim GLBookings.Fields(5)
        ReDim GLBookings.Indexes(0)
        ReDim GLBookings.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 3).
        GLBookings.Name = "POS GL Bookings"

        GLBookings.Fields(0).Name = "Nr"
        GLBookings.Fields(0).Type = adInteger
        ' AuotoInc True marks Nr as auto-numbered, unlike Transaction Nr in POS Transactions, and
        ' Nr alone forms the primary key.
        GLBookings.Fields(0).AuotoInc = True

        GLBookings.Fields(1).Name = "Date"
        GLBookings.Fields(1).Type = adDate

        GLBookings.Fields(2).Name = "Account"
        GLBookings.Fields(2).Type = adWChar
        ' Account and Account Opp are both twenty characters wide, the same as the Account columns
        ' of New POS GL Bookings, Item Groups and Tender Types.
        GLBookings.Fields(2).Len = 20

        GLBookings.Fields(3).Name = "Account Opp"
        GLBookings.Fields(3).Type = adWChar
        GLBookings.Fields(3).Len = 20

        GLBookings.Fields(4).Name = "Amount"
        GLBookings.Fields(4).Type = adDouble

        GLBookings.Fields(5).Name = "Booked"
        ' Booked is a boolean here, as it is in POS Transactions, New POS GL Bookings and the
        ' layout for number 6.
        GLBookings.Fields(5).Type = adBoolean

        GLBookings.Indexes(0).Name = "PrimaryKey"
        GLBookings.Indexes(0).Fields(0).Name = "Nr"
        GLBookings.Indexes(0).PrimaryKey = True

        GLBookings.SetDefault = True

        ' Six fields with the same auto-numbered Nr key as POS GL Bookings. Item Nr, Quantity,
        ' Date and Price follow the key.
        ReDim StockBookings.Fields(5)
        ReDim StockBookings.Indexes(0)
        ReDim StockBookings.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 4).
        StockBookings.Name = "POS Stock Bookings"

        StockBookings.Fields(0).Name = "Nr"
        StockBookings.Fields(0).Type = adInteger
        StockBookings.Fields(0).AuotoInc = True

        StockBookings.Fields(1).Name = "Item Nr"
        StockBookings.Fields(1).Type = adWChar
        StockBookings.Fields(1).Len = 20

        StockBookings.Fields(2).Name = "Quantity"
        StockBookings.Fields(2).Type = adDouble

        StockBookings.Fields(3).Name = "Date"
        StockBookings.Fields(3).Type = adDate

        StockBookings.Fields(4).Name = "Price"
        StockBookings.Fields(4).Type = adDouble

        StockBookings.Fields(5).Name = "Booked"
        StockBookings.Fields(5).Type = adBoolean

        StockBookings.Indexes(0).Name = "PrimaryKey"
        StockBookings.Indexes(0).Fields(0).Name = "Nr"
        StockBookings.Indexes(0).PrimaryKey = True

        StockBookings.SetDefault = True

        ' Bound 10 gives eleven fields. Where POS GL Bookings has Date, this layout has Account
        ' Date, and it adds Account VAT, Amount VAT, Vatcat, Vatpercent and Vatinclu.
        ReDim NewGLBookings.Fields(10)
        ReDim NewGLBookings.Indexes(0)
        ReDim NewGLBookings.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 5).
        NewGLBookings.Name = "New POS GL Bookings"

        NewGLBookings.Fields(0).Name = "Nr"
        NewGLBookings.Fields(0).Type = adInteger
        NewGLBookings.Fields(0).AuotoInc = True

        NewGLBookings.Fields(1).Name = "Account Date"
        NewGLBookings.Fields(1).Type = adDate

        NewGLBookings.Fields(2).Name = "Account"
        NewGLBookings.Fields(2).Type = adWChar
        NewGLBookings.Fields(2).Len = 20

        NewGLBookings.Fields(3).Name = "Account Opp"
        NewGLBookings.Fields(3).Type = adWChar
        NewGLBookings.Fields(3).Len = 20

        NewGLBookings.Fields(4).Name = "Account VAT"
        NewGLBookings.Fields(4).Type = adWChar
        NewGLBookings.Fields(4).Len = 20

        NewGLBookings.Fields(5).Name = "Amount"
        NewGLBookings.Fields(5).Type = adDouble

        NewGLBookings.Fields(6).Name = "Amount VAT"
        NewGLBookings.Fields(6).Type = adDouble

        NewGLBookings.Fields(7).Name = "Vatcat"
        NewGLBookings.Fields(7).Type = adWChar
        NewGLBookings.Fields(7).Len = 4

        NewGLBookings.Fields(8).Name = "Vatpercent"
        NewGLBookings.Fields(8).Type = adDouble

        NewGLBookings.Fields(9).Name = "Vatinclu"
        NewGLBookings.Fields(9).Type = adBoolean

        NewGLBookings.Fields(10).Name = "Booked"
        NewGLBookings.Fields(10).Type = adBoolean

        NewGLBookings.Indexes(0).Name = "PrimaryKey"
        NewGLBookings.Indexes(0).Fields(0).Name = "Nr"
        NewGLBookings.Indexes(0).PrimaryKey = True

        NewGLBookings.SetDefault = True

        ' Bound 17 gives eighteen fields, 0 to 17. The single index gets its two field entries
        ' from the ReDim below.
        ReDim GLBookings2006.Fields(17)
        ReDim GLBookings2006.Indexes(0)
        ' Fields(1) gives the two-column key. A Bkgvoucher value may repeat as long as
        ' Bkgvouchseq differs.
        ReDim GLBookings2006.Indexes(0).Fields(1)
        ' Must equal GetTableNames(1, 6).
        GLBookings2006.Name = "GL Bookings 2006"

        GLBookings2006.Fields(0).Name = "Bkgvoucher"
        ' Bkgvoucher and Bkgvouchseq are plain integers without AuotoInc, so the writer must keep
        ' each pair unique. For example, voucher 10 with sequences 1 and 2 gives two valid rows,
        ' but a second row with 10 and 1 would break the key.
        GLBookings2006.Fields(0).Type = adInteger

        GLBookings2006.Fields(1).Name = "Bkgvouchseq"
        GLBookings2006.Fields(1).Type = adInteger

        GLBookings2006.Fields(2).Name = "Bkgentrydate"
        GLBookings2006.Fields(2).Type = adDate

        GLBookings2006.Fields(3).Name = "Bkgvoudate"
        GLBookings2006.Fields(3).Type = adDate

        GLBookings2006.Fields(4).Name = "Bkgacctnum"
        GLBookings2006.Fields(4).Type = adWChar
        GLBookings2006.Fields(4).Len = 10

        GLBookings2006.Fields(5).Name = "BkgacctnumOpp"
        GLBookings2006.Fields(5).Type = adWChar
        ' Both account columns here are ten characters wide, half the width of the Account columns
        ' in POS GL Bookings.
        GLBookings2006.Fields(5).Len = 10

        GLBookings2006.Fields(6).Name = "Bkgtext"
        GLBookings2006.Fields(6).Type = adWChar
        ' Bkgtext holds up to fifty characters.
        GLBookings2006.Fields(6).Len = 50

        GLBookings2006.Fields(7).Name = "BkgamountDebit"
        GLBookings2006.Fields(7).Type = adDouble

        GLBookings2006.Fields(8).Name = "BkgamountCredit"
        GLBookings2006.Fields(8).Type = adDouble

        GLBookings2006.Fields(9).Name = "Bkgvouseqvat"
        GLBookings2006.Fields(9).Type = adInteger

        GLBookings2006.Fields(10).Name = "BkgTranNr"
        ' BkgTranNr is adInteger, the same type as Transaction Nr in POS Transactions.
        GLBookings2006.Fields(10).Type = adInteger

        GLBookings2006.Fields(11).Name = "BkgVATBase"
        GLBookings2006.Fields(11).Type = adDouble

        GLBookings2006.Fields(12).Name = "BkgVATCode"
        GLBookings2006.Fields(12).Type = adWChar
        GLBookings2006.Fields(12).Len = 4

        GLBookings2006.Fields(13).Name = "BkgVATPercent"
        GLBookings2006.Fields(13).Type = adDouble

        GLBookings2006.Fields(14).Name = "BkgVATIncl"
        GLBookings2006.Fields(14).Type = adBoolean

        GLBookings2006.Fields(15).Name = "BkgVATPaid"
        GLBookings2006.Fields(15).Type = adBoolean

        GLBookings2006.Fields(16).Name = "BkgVATPaidDate"
        GLBookings2006.Fields(16).Type = adDate

        GLBookings2006.Fields(17).Name = "Booked"
        GLBookings2006.Fields(17).Type = adBoolean

        GLBookings2006.Indexes(0).Name = "PrimaryKey"
        GLBookings2006.Indexes(0).Fields(0).Name = "Bkgvoucher"
        GLBookings2006.Indexes(0).Fields(1).Name = "Bkgvouchseq"
        GLBookings2006.Indexes(0).PrimaryKey = True

        GLBookings2006.SetDefault = True

        ' Bound 4 gives five fields. The key is the auto-numbered Nr and no index covers Account
        ' Nr, so the same Account Nr can appear in several rows.
        ReDim POSAccounts.Fields(4)
        ReDim POSAccounts.Indexes(0)
        ReDim POSAccounts.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 8). This layout is filled before Item Groups, which is
        ' number 7. Only the numbers in GetTableNames and CreateTable decide the order in which
        ' tables are created.
        POSAccounts.Name = "POS Accounts"

        POSAccounts.Fields(0).Name = "Nr"
        POSAccounts.Fields(0).Type = adInteger
        POSAccounts.Fields(0).AuotoInc = True

        POSAccounts.Fields(1).Name = "Account Nr"
        POSAccounts.Fields(1).Type = adWChar
        POSAccounts.Fields(1).Len = 10

        POSAccounts.Fields(2).Name = "Text"
        POSAccounts.Fields(2).Type = adWChar
        POSAccounts.Fields(2).Len = 30

        POSAccounts.Fields(3).Name = "Mode"
        POSAccounts.Fields(3).Type = adInteger

        POSAccounts.Fields(4).Name = "Type"
        POSAccounts.Fields(4).Type = adWChar
        ' Type is a single character wide.
        POSAccounts.Fields(4).Len = 1

        POSAccounts.Indexes(0).Name = "PrimaryKey"
        POSAccounts.Indexes(0).Fields(0).Name = "Nr"
        POSAccounts.Indexes(0).PrimaryKey = True

        POSAccounts.SetDefault = True

        ' Three fields, keyed on the auto-numbered Nr.
        ReDim ItemGroups.Fields(2)
        ReDim ItemGroups.Indexes(0)
        ReDim ItemGroups.Indexes(0).Fields(0)
        ' Must equal GetTableNames(1, 7).
        ItemGroups.Name = "Item Groups"

        ItemGroups.Fields(0).Name = "Nr"
        ItemGroups.Fields(0).Type = adInteger
        ItemGroups.Fields(0).AuotoInc = True

        ItemGroups.Fields(1).Name = "Text"
        ItemGroups.Fields(1).Type = adWChar
        ItemGroups.Fields(1).Len = 30

        ItemGroups.Fields(2).Name = "Account"
        ItemGroups.Fields(2).Type = adWChar
        ItemGroups.Fields(2).Len = 20

        ItemGroups.Indexes(0).Name = "PrimaryKey"
        ItemGroups.Indexes(0).Fields(0).Name = "Nr"
        ItemGroups.Indexes(0).PrimaryKey = True

        ItemGroups.SetDefault = True

        ' Bound 8 gives nine fields. The last five, 4 to 8, are booleans, and each is listed in
        ' BitDefault.
        ReDim TenderTypes.Fields(8)
        ReDim TenderTypes.Indexes(0)
        ReDim TenderTypes.Indexes(0).Fields(0)
        ' Bound 4 holds five names, one for each boolean field below. Each entry must match a
        ' field Name exactly, and adding a boolean that needs an entry means raising the
        ' bound.
        ReDim TenderTypes.BitDefault(4)

        ' Must equal GetTableNames(1, 9).
        TenderTypes.Name = "Tender Types"

        TenderTypes.Fields(0).Name = "Nr"
        TenderTypes.Fields(0).Type = adInteger
        ' Nr is auto-numbered and is the only key column, so two tender types can share the same
        ' Name.
        TenderTypes.Fields(0).AuotoInc = True

        TenderTypes.Fields(1).Name = "Name"
        TenderTypes.Fields(1).Type = adWChar
        TenderTypes.Fields(1).Len = 20

        TenderTypes.Fields(2).Name = "Account"
        TenderTypes.Fields(2).Type = adWChar
        TenderTypes.Fields(2).Len = 20

        TenderTypes.Fields(3).Name = "Text"
        TenderTypes.Fields(3).Type = adWChar
        TenderTypes.Fields(3).Len = 30

        TenderTypes.Fields(4).Name = "Validate"
        TenderTypes.Fields(4).Type = adBoolean
        TenderTypes.BitDefault(0) = "Validate"

        TenderTypes.Fields(5).Name = "Print Slip"
        TenderTypes.Fields(5).Type = adBoolean
        TenderTypes.BitDefault(1) = "Print Slip"

        TenderTypes.Fields(6).Name = "Enabled"
        TenderTypes.Fields(6).Type = adBoolean
        TenderTypes.BitDefault(2) = "Enabled"

        TenderTypes.Fields(7).Name = "Document"
        TenderTypes.Fields(7).Type = adBoolean
        TenderTypes.BitDefault(3) = "Document"

        TenderTypes.Fields(8).Name = "Allow Change"
        TenderTypes.Fields(8).Type = adBoolean
        TenderTypes.BitDefault(4) = "Allow Change"

        TenderTypes.Indexes(0).Name = "PrimaryKey"
        TenderTypes.Indexes(0).Fields(0).Name = "Nr"
        TenderTypes.Indexes(0).PrimaryKey = True

        ' Tender Types is the only layout filled in this method that has a BitDefault list.
        TenderTypes.SetDefault = True

    End Sub

    ''' <summary>
    ''' nWhatTable uses the same numbering as GetTableNames(1, n). The matching layout must be
    ''' filled first, by LoadTableDefinition or its builder, or an empty layout is passed. On
    ''' Error Resume Next skips the assignment when BLLDF.CreateTable throws, so errors leave
    ''' the result False. Numbers outside 1 to 25 also leave it False.
    ''' </summary>
    Public Function CreateTable(ByVal nWhat As Integer, ByVal nWhatTable As Integer) As Boolean
        On Error Resume Next

        ' The number selects only the layout. nWhat goes to BLLDF.CreateTable unchanged, and both
        ' check loops pass 1 for it.
        Select Case nWhatTable
            Case 1
                ' For example, CreateTable(1, 1) passes POSCTF, the two-field layout named POS
                ' CTF, and returns whatever BLLDF.CreateTable returns for it.
                CreateTable = BLLDF.CreateTable(nWhat, POSCTF)
            Case 2
                ' POS Transaction 
                CreateTable = BLLDF.CreateTable(nWhat, POSTrans)
            Case 3
                CreateTable = BLLDF.CreateTable(nWhat, GLBookings)
            Case 4
                CreateTable = BLLDF.CreateTable(nWhat, StockBookings)
            Case 5
                CreateTable = BLLDF.CreateTable(nWhat, NewGLBookings)
            Case 6
                CreateTable = BLLDF.CreateTable(nWhat, GLBookings2006)
            Case 7
                CreateTable = BLLDF.CreateTable(nWhat, ItemGroups)
            Case 8
                'POS Accounts
                CreateTable = BLLDF.CreateTable(nWhat, POSAccounts)
            Case 9
                CreateTable = BLLDF.CreateTable(nWhat, TenderTypes)
            Case 10
                'Salesman Extension
                CreateTable = BLLDF.CreateTable(nWhat, SalesmenEx)
            Case 11
                'Stock Extension
                CreateTable = BLLDF.CreateTable(nWhat, STockEx)
            Case 12
                ' Numbers 12 to 25 use the layouts from the separate builder methods, which
                ' LoadAllTableLayouts calls in this same order.
                CreateTable = BLLDF.CreateTable(nWhat, POSMoneyCount)
            Case 13
                CreateTable = BLLDF.CreateTable(nWhat, POSFavorites)
            Case 14
                CreateTable = BLLDF.CreateTable(nWhat, POSTableplan)
            Case 15
                CreateTable = BLLDF.CreateTable(nWhat, POSGuest)
            Case 16
                CreateTable = BLLDF.CreateTable(nWhat, POSDrawer)
            Case 17
                CreateTable = BLLDF.CreateTable(nWhat, POSGastroStyle)
            Case 18
                CreateTable = BLLDF.CreateTable(nWhat, POSDiscount)
            Case 19
                CreateTable = BLLDF.CreateTable(nWhat, POSTemplate)
            Case 20
                CreateTable = BLLDF.CreateTable(nWhat, POSLinkItems)
            Case 21
                CreateTable = BLLDF.CreateTable(nWhat, POSGenText)
            Case 22
                CreateTable = BLLDF.CreateTable(nWhat, POSLstItemsLink)
            Case 23
                CreateTable = BLLDF.CreateTable(nWhat, POSLstLink)
            Case 24
                CreateTable = BLLDF.CreateTable(nWhat, POSGVH)
            Case 25
                ' POSGVD, number 25, is the highest number with a case. GetTableNames also stops
                ' at 25 for the POS database.
                CreateTable = BLLDF.CreateTable(nWhat, POSGVD)

        End Select

    End Function

    ''' <summary>
    ''' Fills every layout, then creates each missing table numbered 1 to nTables, in that
    ''' order, and stops at the first creation that returns False. Tables that already exist are
    ''' left as they are. The column checks on POS Transactions run afterwards; their result
    ''' goes into bRc1 and does not change the return value.
    ''' </summary>
    Public Function CheckPOSTables(ByVal nTables As Integer) As Boolean
        ' Cnt runs from 1 to nTables and is also the table number passed to GetTableNames and
        ' CreateTable.
        Dim Cnt As Integer
        Dim bRc1 As Boolean
        Dim bAlter As Boolean

        ' An error in any statement below does not leave the function; execution resumes at the
        ' next statement.
        On Error Resume Next

        'load table structures!
        LoadAllTableLayouts()

        ' Because the result starts as True, an nTables below 1 runs no iteration and returns
        ' True, and a run where every table already exists also returns True. In both cases
        ' CheckPOS_Transactions still runs afterwards.
        CheckPOSTables = True


        ' A table that already exists keeps the running result as it is; only a creation
        ' attempt can set it to False.
        For Cnt = 1 To nTables

            'to check table existence    
            If Not BLLDF.TableExists(1, GetTableNames(1, Cnt)) Then
                ' Each branch for Cnt from 1 to 25 calls CreateTable(1, Cnt). For example, with
                ' nTables = 3 and only table 2 missing, Cnt 1 exists and the result stays True.
                ' Cnt 2 then calls CreateTable(1, 2), and if that returns False, the check below
                ' exits before table 3 is looked at.
                If Cnt = 1 Then
                    CheckPOSTables = CreateTable(1, 1)
                ElseIf Cnt = 2 Then
                    CheckPOSTables = CreateTable(1, 2)
                ElseIf Cnt = 3 Then
                    CheckPOSTables = CreateTable(1, 3)
                ElseIf Cnt = 4 Then
                    CheckPOSTables = CreateTable(1, 4)
                ElseIf Cnt = 5 Then
                    CheckPOSTables = CreateTable(1, 5)
                ElseIf Cnt = 6 Then
                    CheckPOSTables = CreateTable(1, 6)
                ElseIf Cnt = 7 Then
                    CheckPOSTables = CreateTable(1, 7)
                ElseIf Cnt = 8 Then
                    CheckPOSTables = CreateTable(1, 8)
                ElseIf Cnt = 9 Then
                    CheckPOSTables = CreateTable(1, 9)
                ElseIf Cnt = 10 Then
                    CheckPOSTables = CreateTable(1, 10)
                ElseIf Cnt = 11 Then
                    CheckPOSTables = CreateTable(1, 11)
                ElseIf Cnt = 12 Then
                    CheckPOSTables = CreateTable(1, 12)
                ElseIf Cnt = 13 Then
                    CheckPOSTables = CreateTable(1, 13)
                ElseIf Cnt = 14 Then
                    CheckPOSTables = CreateTable(1, 14)
                ElseIf Cnt = 15 Then
                    CheckPOSTables = CreateTable(1, 15)
                ElseIf Cnt = 16 Then
                    CheckPOSTables = CreateTable(1, 16)
                ElseIf Cnt = 17 Then
                    CheckPOSTables = CreateTable(1, 17)
                ElseIf Cnt = 18 Then
                    CheckPOSTables = CreateTable(1, 18)
                ElseIf Cnt = 19 Then
                    CheckPOSTables = CreateTable(1, 19)

                ElseIf Cnt = 20 Then
                    CheckPOSTables = CreateTable(1, 20)
                ElseIf Cnt = 21 Then
                    CheckPOSTables = CreateTable(1, 21)
                ElseIf Cnt = 22 Then
                    CheckPOSTables = CreateTable(1, 22)
                ElseIf Cnt = 23 Then
                    CheckPOSTables = CreateTable(1, 23)
                ElseIf Cnt = 24 Then
                    CheckPOSTables = CreateTable(1, 24)
                ElseIf Cnt = 25 Then
                    CheckPOSTables = CreateTable(1, 25)
                Else
                    ' A Cnt above 25 that reaches this block sets the result to False, which ends
                    ' the loop at the check below.
                    CheckPOSTables = False

                End If
                bAlter = True
            End If
            ' Checked on every pass, including passes where the table already existed, so the loop
            ' stops only right after a failed creation or the Else branch.
            If Not CheckPOSTables Then
                Exit For
            End If
        Next Cnt

        ' Runs even when the loop stopped on a failed creation.
        bRc1 = CheckPOS_Transactions(1)

    End Function

    ''' <summary>
    ''' Like CheckPOSTables, this also fills the layouts for numbers 12 to 15 (POSMoneyCount,
    ''' POSFavorites, POSTableplan, POSGuest), so every number from 1 to 25 has a layout before
    ''' creation. It returns False as soon as one creation fails, and True when every missing
    ''' table was created.
    ''' </summary>
    Public Function CheckNewPOSTables(ByVal nTables As Integer) As Boolean
        Dim Cnt As Integer
        Dim bAlter As Boolean

        On Error Resume Next

        'load table structures!
        LoadAllTableLayouts()

        ' As in CheckPOSTables, starting at True makes a zero or negative nTables, or a database
        ' where every table is present, return True.
        CheckNewPOSTables = True

        ' The loop body matches CheckPOSTables case for case. The only difference is that no
        ' column check on POS Transactions follows the loop.
        For Cnt = 1 To nTables

            'to check table existence
            If Not BLLDF.TableExists(1, GetTableNames(1, Cnt)) Then
                If Cnt = 1 Then
                    CheckNewPOSTables = CreateTable(1, 1)
                ElseIf Cnt = 2 Then
                    CheckNewPOSTables = CreateTable(1, 2)
                ElseIf Cnt = 3 Then
                    CheckNewPOSTables = CreateTable(1, 3)
                ElseIf Cnt = 4 Then
                    CheckNewPOSTables = CreateTable(1, 4)
                ElseIf Cnt = 5 Then
                    CheckNewPOSTables = CreateTable(1, 5)
                ElseIf Cnt = 6 Then
                    CheckNewPOSTables = CreateTable(1, 6)
                ElseIf Cnt = 7 Then
                    CheckNewPOSTables = CreateTable(1, 7)
                ElseIf Cnt = 8 Then
                    CheckNewPOSTables = CreateTable(1, 8)
                ElseIf Cnt = 9 Then
                    CheckNewPOSTables = CreateTable(1, 9)
                ElseIf Cnt = 10 Then
                    CheckNewPOSTables = CreateTable(1, 10)
                ElseIf Cnt = 11 Then
                    CheckNewPOSTables = CreateTable(1, 11)
                ElseIf Cnt = 12 Then
                    CheckNewPOSTables = CreateTable(1, 12)
                ElseIf Cnt = 13 Then
                    CheckNewPOSTables = CreateTable(1, 13)
                ElseIf Cnt = 14 Then
                    CheckNewPOSTables = CreateTable(1, 14)
                ElseIf Cnt = 15 Then
                    CheckNewPOSTables = CreateTable(1, 15)
                ElseIf Cnt = 16 Then
                    CheckNewPOSTables = CreateTable(1, 16)
                ElseIf Cnt = 17 Then
                    CheckNewPOSTables = CreateTable(1, 17)
                ElseIf Cnt = 18 Then
                    CheckNewPOSTables = CreateTable(1, 18)
                ElseIf Cnt = 19 Then
                    CheckNewPOSTables = CreateTable(1, 19)

                ElseIf Cnt = 20 Then
                    CheckNewPOSTables = CreateTable(1, 20)
                ElseIf Cnt = 21 Then
                    CheckNewPOSTables = CreateTable(1, 21)
                ElseIf Cnt = 22 Then
                    CheckNewPOSTables = CreateTable(1, 22)
                ElseIf Cnt = 23 Then
                    CheckNewPOSTables = CreateTable(1, 23)
                ElseIf Cnt = 24 Then
                    CheckNewPOSTables = CreateTable(1, 24)
                ElseIf Cnt = 25 Then
                    CheckNewPOSTables = CreateTable(1, 25)
                Else
                    CheckNewPOSTables = False

                End If
                bAlter = True
            End If
            If Not CheckNewPOSTables Then
                Exit For
            End If
        Next Cnt

        ' Returns the value built up in the function's own name, which is True unless a creation
        ' or the Else branch set it to False.
        Return CheckNewPOSTables

    End Function

    ''' <summary>
    ''' Fills the layouts of every table for CheckPOSTables and CheckNewPOSTables. A call that
    ''' throws is skipped, and the calls after it still run.
    ''' </summary>
    Private Sub LoadAllTableLayouts()
        On Error Resume Next

        ' Fills numbers 1 to 9 in one call. Each call after it fills one layout, in numbering
        ' order from 10 to 25.
        LoadTableDefinition()

        ' Numbers 10 and 11, Salesmen Extension and Stocks Extension, come from these two calls.
        Salesmen_Extension()
        Stocks_Extension()
        POS_MoneyCount()
        CreatePOSFavorites()
        CreatePOSTableplan()
        CreatePOSGuest()
        CreatePOSDrawer()
        CreatePOSGastroStyle()
        CreatePOSDiscount()
        CreatePOSTemplate()
        CreatePOSLinkItems()
        CreatePOSGenText()
        CreatePOSLstItemsLink()
        CreatePOSLstLink()

        ' Numbers 24 and 25. The header is filled before the detail, though neither builder reads
        ' the other's layout.
        CreatePOSGiftVoucherH()
        CreatePOSGiftVoucherD()
    End Sub

    ''' <summary>
    ''' The case numbers define the numbering that CreateTable and both check loops rely on. A
    ''' number with no case returns Nothing, the default of a String function.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        On Error Resume Next

        'nWhatMDB = 0: FTD/System Data Base
        '         = 1: POS Data Base

        Select Case nWhatMDB
            Case 0
                'FTD/System
                Select Case nWhatTable
                    Case 1
                        GetTableNames = "POS"
                    Case 2
                        GetTableNames = "MLB001"
                End Select

            ' Names 1 to 9 match the layouts filled in LoadTableDefinition, and 10 to 25 match the
            ' separate builders. For example, number 10 returns Salesmen Extension, the same
            ' string Salesmen_Extension writes into SalesmenEx.Name.
            Case 1
                'POS
                Select Case nWhatTable
                    Case 1
                        GetTableNames = "POS CTF"
                    Case 2
                        GetTableNames = "POS Transactions"
                    Case 3
                        GetTableNames = "POS GL Bookings"
                    Case 4
                        GetTableNames = "POS Stock Bookings"
                    Case 5
                        GetTableNames = "New POS GL Bookings"
                    Case 6
                        GetTableNames = "GL Bookings 2006"
                    Case 7
                        GetTableNames = "Item Groups"
                    Case 8
                        GetTableNames = "POS Accounts"
                    Case 9
                        GetTableNames = "Tender Types"
                    Case 10
                        GetTableNames = "Salesmen Extension"
                    Case 11
                        GetTableNames = "Stocks Extension"
                    Case 12
                        GetTableNames = "POSMoneyCount"
                    Case 13
                        GetTableNames = "POSFavorites"
                    Case 14
                        GetTableNames = "POSTableplan"
                    Case 15
                        GetTableNames = "POSGuest"
                    Case 16
                        GetTableNames = "POSDrawer"
                    Case 17
                        GetTableNames = "POSGastroStyle"
                    Case 18
                        GetTableNames = "POSDiscount"
                    Case 19
                        GetTableNames = "POSTemplate"
                    Case 20
                        GetTableNames = "POSLinkItems"
                    Case 21
                        GetTableNames = "POSGenText"
                    Case 22
                        GetTableNames = "POSLstItemsLink"
                    Case 23
                        GetTableNames = "POSLstLink"
                    Case 24
                        GetTableNames = "POSGiftVoucherH"
                    Case 25
                        GetTableNames = "POSGiftVoucherD"

                End Select
        End Select

    End Function

    ''' <summary>
    ''' Widens POS CTF.Text to 250 characters by rebuilding the column through a temporary Dummy
    ''' column. Any size other than 250 triggers the rebuild, larger sizes included. The rebuilt
    ''' Text column ends up last in the table's column order.
    ''' </summary>
    Private Function CheckTblPOSCTF() As Boolean
        Dim nRc As Integer
        Dim bAlter As Boolean
        Dim strCmd As String
        Dim nField As String

        Try
            CheckTblPOSCTF = False

            ' CheckFieldSize reports the current size of POS CTF.Text, and that size decides
            ' whether the rebuild runs.
            nRc = BLLDF.CheckFieldSize(1, "POS CTF", "Text")

            ' For example, a size of 100 gives 100 <> 250, so the column is rebuilt. A size of 250
            ' skips the block, and the function returns True without changing the table.
            bAlter = nRc <> 250
            If bAlter Then

                nField = "Text"

                If g_nDatabaseType = DataBaseType.Access Then
                    ' Access takes ADD COLUMN with TEXT(n), while SQL Server takes ADD without
                    ' COLUMN and [nvarchar](n). Every ALTER TABLE ADD in this class follows that
                    ' split.
                    strCmd = "ALTER TABLE [POS CTF] ADD COLUMN [Dummy] TEXT(250);"
                Else
                    strCmd = "ALTER TABLE [POS CTF] ADD [Dummy] [nvarchar](250);"
                End If
                ' The steps must run in this order: add Dummy, copy Text into it, drop Text,
                ' re-add Text at the new size, copy back, drop Dummy. If a step throws, the
                ' remaining steps are skipped and False is returned. A table stopped after the
                ' drop holds its values only in Dummy, and a Dummy column left behind makes
                ' the first step of a later run fail.
                BLLDF.ExecuteSQL(1, strCmd)
                nField = "Dummy"

                If g_nDatabaseType = DataBaseType.Access Then
                    ' UPDATE DISTINCTROW is Access syntax; SQL Server gets a plain UPDATE.
                    strCmd = "UPDATE DISTINCTROW [POS CTF] SET [POS CTF].Dummy = [POS CTF].Text;"
                Else
                    strCmd = "UPDATE [POS CTF] SET [POS CTF].Dummy = [POS CTF].Text;"
                End If
                ' Copies each row's Text into Dummy. The UPDATE has no WHERE clause, so it touches
                ' every row.
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Text"
                strCmd = "ALTER TABLE [POS CTF] DROP COLUMN [Text];"
                ' The DROP COLUMN statement is the same for both databases.
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Text"
                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "ALTER TABLE [POS CTF] ADD COLUMN [Text] TEXT(250);"
                Else
                    strCmd = "ALTER TABLE [POS CTF] ADD [Text] [nvarchar](250);"
                End If
                ' The re-added Text column is empty in every row until the copy below fills it
                ' from Dummy.
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Text"
                If g_nDatabaseType = DataBaseType.Access Then
                    ' The copy back keeps every value only when the existing values fit the
                    ' new width of 250.
                    strCmd = "UPDATE DISTINCTROW [POS CTF] SET [POS CTF].Text = [POS CTF].Dummy;"
                Else
                    strCmd = "UPDATE [POS CTF] SET [POS CTF].Text = [POS CTF].Dummy;"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Dummy"
                strCmd = "ALTER TABLE [POS CTF] DROP COLUMN [Dummy];"
                ' Once Dummy is dropped, a later call finds a size of 250 and skips the rebuild.
                BLLDF.ExecuteSQL(1, strCmd)

            End If
            ' Reached when the size already matched, or when every statement returned without
            ' throwing. The return values of ExecuteSQL are not read.
            CheckTblPOSCTF = True

        Catch exc As Exception
            ' The result stays False from the first line of the Try, and the exception is not
            ' passed on to the caller.
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Adds the Void, TableNr and NetAmntWithVAT columns to POS Transactions when they are
    ''' missing. A column counts as missing when selecting it throws, so any other failure of
    ''' the SELECT, such as a lost connection or a missing table, also leads to the ALTER TABLE.
    ''' Each column has its own Try, so one failed probe does not skip the others. An exception
    ''' from ExecuteSQL inside a Catch is not caught here and leaves the function without
    ''' returning True.
    ''' </summary>
    Public Function CheckPOS_Transactions(nType As Short) As Boolean
        Dim strCmd As String
        Dim dv As DataView

        strCmd = String.Empty
        dv = Nothing
        CheckPOS_Transactions = False
        Try
            strCmd = "SELECT [POS Transactions].[Void] FROM [POS Transactions] "
            dv = BLLDF.ExecuteDataTable(nType, strCmd).DefaultView
        Catch exc As Exception
            'now ALTER table to add "void" field
            If g_nDatabaseType = DataBaseType.Access Then
                ' Access gets a nullable bit with default 0. SQL Server gets NOT NULL DEFAULT
                ' 0, which fills the existing rows with 0 when the column is added.
                strCmd = "ALTER TABLE [POS Transactions] ADD COLUMN [Void] BIT DEFAULT 0 NULL;"
            Else
                strCmd = "ALTER TABLE [POS Transactions] ADD [Void] [bit] NOT NULL DEFAULT 0;"
            End If
            ' nType goes to both the probe and the ALTER, so the column is added in the same
            ' database that was probed.
            BLLDF.ExecuteSQL(nType, strCmd)
        End Try

        Try
            'adds field tableNr to POS Transactions table
            strCmd = "SELECT [POS Transactions].[TableNr] FROM [POS Transactions] "
            dv = BLLDF.ExecuteDataTable(nType, strCmd).DefaultView
        Catch exc As Exception

            If g_nDatabaseType = DataBaseType.Access Then
                ' TableNr is a five-character text column with neither NOT NULL nor a default on
                ' either database, so rows that already exist have no value in it after the ALTER.
                strCmd = "ALTER TABLE [POS Transactions] ADD COLUMN [TableNr] TEXT(5);"
            Else
                strCmd = "ALTER TABLE [POS Transactions] ADD [TableNr] [nvarchar](5);"
            End If
            BLLDF.ExecuteSQL(nType, strCmd)
        End Try

        Try

            strCmd = "SELECT [POS Transactions].[NetAmntWithVAT] FROM [POS Transactions] "
            dv = BLLDF.ExecuteDataTable(nType, strCmd).DefaultView
        Catch exc As Exception

            If g_nDatabaseType = DataBaseType.Access Then
                ' NetAmntWithVAT uses DOUBLE on Access and float on SQL Server, matching the
                ' adDouble used for amounts in the layouts. Like TableNr, it gets no default.
                strCmd = "ALTER TABLE [POS Transactions] ADD COLUMN [NetAmntWithVAT] DOUBLE;"
            Else
                strCmd = "ALTER TABLE [POS Transactions] ADD [NetAmntWithVAT] [float];"
            End If
            BLLDF.ExecuteSQL(nType, strCmd)
        End Try
        ' Reached once each of the three probes has either succeeded or been followed by an ALTER
        ' that did not throw.
        CheckPOS_Transactions = True
        Exit Function

    End Function


    ''' <summary>
    ''' Widens POS Transactions.[Item Nr] to 30 characters with the same Dummy-column rebuild as
    ''' CheckTblPOSCTF. The steps must keep the same order, and a failure partway through has
    ''' the same effect on the table.
    ''' </summary>
    Private Function CheckTblPOSTransactionItemNr() As Boolean
        Dim nRc As Integer
        Dim bAlter As Boolean
        Dim strCmd As String
        Dim nField As String

        Try
            CheckTblPOSTransactionItemNr = False

            ' The size of [Item Nr] as CheckFieldSize reports it.
            nRc = BLLDF.CheckFieldSize(1, "POS Transactions", "Item Nr")

            ' LoadTableDefinition creates Item Nr with length 20, so a table created from that
            ' layout also differs from 30 and would be rebuilt.
            bAlter = nRc <> 30
            ' For example, a size of 20 gives 20 <> 30, so the rebuild runs. Values of up to 20
            ' characters fit in the 30-character column, so the copy back keeps them all. A size
            ' of 30 skips the block.
            If bAlter Then

                nField = "Item Nr"

                If g_nDatabaseType = DataBaseType.Access Then
                    ' Dummy is created at 30, the target width, so it holds every value that will
                    ' fit in the rebuilt column.
                    strCmd = "ALTER TABLE [POS Transactions] ADD COLUMN [Dummy] TEXT(30);"
                Else
                    strCmd = "ALTER TABLE [POS Transactions] ADD [Dummy] [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, strCmd)
                nField = "Dummy"

                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "UPDATE DISTINCTROW [POS Transactions] SET [POS Transactions].Dummy = [POS Transactions].[Item Nr];"
                Else
                    strCmd = "UPDATE [POS Transactions] SET [POS Transactions].Dummy = [POS Transactions].[Item Nr];"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Item Nr"
                ' Item Nr is in none of the five indexes of the POS Transactions layout.
                strCmd = "ALTER TABLE [POS Transactions] DROP COLUMN [Item Nr];"
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "[Item Nr]"
                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "ALTER TABLE [POS Transactions] ADD COLUMN [Item Nr] TEXT(30);"
                Else
                    strCmd = "ALTER TABLE [POS Transactions] ADD [Item Nr] [nvarchar](30);"
                End If
                ' The name needs brackets here because Item Nr contains a space.
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "[Item Nr]"
                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "UPDATE DISTINCTROW [POS Transactions] SET [POS Transactions].[Item Nr] = [POS Transactions].Dummy;"
                Else
                    strCmd = "UPDATE [POS Transactions] SET [POS Transactions].[Item Nr] = [POS Transactions].Dummy;"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Dummy"
                strCmd = "ALTER TABLE [POS Transactions] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, strCmd)

            End If
            ' As in CheckTblPOSCTF, True means the size already matched or all six statements ran
            ' without throwing.
            CheckTblPOSTransactionItemNr = True

        Catch exc As Exception

            ' Returns False, and the exception is not passed on.
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Widens POS Stock Bookings.[Item Nr] to 30 characters with the same Dummy-column rebuild.
    ''' Its layout also creates the column at 20.
    ''' </summary>
    Private Function CheckTblPOSStockBookingNr() As Boolean
        Dim nRc As Integer
        Dim bAlter As Boolean
        Dim strCmd As String
        Dim nField As String

        Try
            CheckTblPOSStockBookingNr = False

            ' The same size probe, this time for POS Stock Bookings, where the key is the
            ' auto-numbered Nr and does not include Item Nr.
            nRc = BLLDF.CheckFieldSize(1, "POS Stock Bookings", "Item Nr")

            ' For example, the layout's width of 20 triggers the rebuild, while 30 leaves the
            ' table as it is.
            bAlter = nRc <> 30
            If bAlter Then

                nField = "Item Nr"

                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "ALTER TABLE [POS Stock Bookings] ADD COLUMN [Dummy] TEXT(30);"
                Else
                    strCmd = "ALTER TABLE [POS Stock Bookings] ADD [Dummy] [nvarchar](30);"
                End If
                ' The six statements match those in CheckTblPOSTransactionItemNr except for the
                ' table name, and they must keep the same order.
                BLLDF.ExecuteSQL(1, strCmd)
                nField = "Dummy"

                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "UPDATE DISTINCTROW [POS Stock Bookings] SET [POS Stock Bookings].Dummy = [POS Stock Bookings].[Item Nr];"
                Else
                    strCmd = "UPDATE [POS Stock Bookings] SET [POS Stock Bookings].Dummy = [POS Stock Bookings].[Item Nr];"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Item Nr"
                strCmd = "ALTER TABLE [POS Stock Bookings] DROP COLUMN [Item Nr];"
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "[Item Nr]"
                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "ALTER TABLE [POS Stock Bookings] ADD COLUMN [Item Nr] TEXT(30);"
                Else
                    strCmd = "ALTER TABLE [POS Stock Bookings] ADD [Item Nr] [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "[Item Nr]"
                If g_nDatabaseType = DataBaseType.Access Then
                    strCmd = "UPDATE DISTINCTROW [POS Stock Bookings] SET [POS Stock Bookings].[Item Nr] = [POS Stock Bookings].Dummy;"
                Else
                    strCmd = "UPDATE [POS Stock Bookings] SET [POS Stock Bookings].[Item Nr] = [POS Stock Bookings].Dummy;"
                End If
                BLLDF.ExecuteSQL(1, strCmd)

                nField = "Dummy"
                strCmd = "ALTER TABLE [POS Stock Bookings] DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(1, strCmd)
            End If
            ' True when no rebuild was needed, or when all six statements ran without throwing.
            CheckTblPOSStockBookingNr = True

        Catch exc As Exception
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Fills layout number 12 with sixteen fields and a single key on the auto-numbered Nr. It is
    ''' the only builder that replaces its arrays with New instead of ReDim.
    ''' </summary>
    Public Sub POS_MoneyCount()
        On Error Resume Next

        ' New FieldType(15) {} allocates 16 entries, 0 to 15, the same as ReDim Fields(15).
        POSMoneyCount.Fields = New melraNo.innGlobal.FieldType(15) {}
        ' One index with one field entry, matching the single-column key set below.
        POSMoneyCount.Indexes = New melraNo.innGlobal.IndexType(0) {}
        POSMoneyCount.Indexes(0).Fields = New melraNo.innGlobal.FieldType(0) {}
        POSMoneyCount.Name = "POSMoneyCount"

        POSMoneyCount.Fields(0).Name = "Nr"
        POSMoneyCount.Fields(0).Type = adInteger
        POSMoneyCount.Fields(0).AuotoInc = True

        ' Fields 1 to 14 are all adDouble with no Len, and Entrydate at 15 is the only date.
        POSMoneyCount.Fields(1).Name = "OneThousand"
        POSMoneyCount.Fields(1).Type = adDouble

        POSMoneyCount.Fields(2).Name = "TwoHundred"
        POSMoneyCount.Fields(2).Type = adDouble

        POSMoneyCount.Fields(3).Name = "OneHundred"
        POSMoneyCount.Fields(3).Type = adDouble

        POSMoneyCount.Fields(4).Name = "Fifty"
        POSMoneyCount.Fields(4).Type = adDouble

        POSMoneyCount.Fields(5).Name = "Twenty"
        POSMoneyCount.Fields(5).Type = adDouble

        POSMoneyCount.Fields(6).Name = "Ten"
        POSMoneyCount.Fields(6).Type = adDouble

        POSMoneyCount.Fields(7).Name = "Five"
        POSMoneyCount.Fields(7).Type = adDouble

        POSMoneyCount.Fields(8).Name = "Two"
        POSMoneyCount.Fields(8).Type = adDouble

        POSMoneyCount.Fields(9).Name = "One"
        POSMoneyCount.Fields(9).Type = adDouble

        POSMoneyCount.Fields(10).Name = "FiftyCents"
        POSMoneyCount.Fields(10).Type = adDouble

        POSMoneyCount.Fields(11).Name = "TwentyCents"
        POSMoneyCount.Fields(11).Type = adDouble

        POSMoneyCount.Fields(12).Name = "TenCents"
        POSMoneyCount.Fields(12).Type = adDouble

        POSMoneyCount.Fields(13).Name = "FiveCents"
        POSMoneyCount.Fields(13).Type = adDouble

        POSMoneyCount.Fields(14).Name = "TotalAmount"
        POSMoneyCount.Fields(14).Type = adDouble

        POSMoneyCount.Fields(15).Name = "Entrydate"
        POSMoneyCount.Fields(15).Type = adDate

        POSMoneyCount.Indexes(0).Name = "PrimaryKey"
        POSMoneyCount.Indexes(0).Fields(0).Name = "Nr"
        POSMoneyCount.Indexes(0).PrimaryKey = True
        ' SetDefault is False, as in Salesmen_Extension and Stocks_Extension.
        POSMoneyCount.SetDefault = False

    End Sub

    ''' <summary>
    ''' Nr is the primary key and is not auto-incremented, so the caller must supply a unique
    ''' number.
    ''' </summary>
    Public Sub Salesmen_Extension()
        ' As in the other builders, On Error Resume Next skips any write past a bound.
        On Error Resume Next
        ReDim SalesmenEx.Fields(7)
        ReDim SalesmenEx.Indexes(0)
        ReDim SalesmenEx.Indexes(0).Fields(0)
        ' Bound 3 holds the four boolean field names listed below.
        ReDim SalesmenEx.BitDefault(3)

        SalesmenEx.Name = "Salesmen Extension"

        SalesmenEx.Fields(0).Name = "Nr"
        SalesmenEx.Fields(0).Type = adInteger
        ' This is the only layout that writes AuotoInc False explicitly; every other layout either
        ' sets it True or leaves it out.
        SalesmenEx.Fields(0).AuotoInc = False

        SalesmenEx.Fields(1).Name = "Name"
        SalesmenEx.Fields(1).Type = adWChar
        SalesmenEx.Fields(1).Len = 30

        SalesmenEx.Fields(2).Name = "Drawer Nr"
        ' Drawer Nr uses adSmallInt, the same type as POS Transactions.Salesman.
        SalesmenEx.Fields(2).Type = adSmallInt

        SalesmenEx.Fields(3).Name = "Password"
        SalesmenEx.Fields(3).Type = adWChar
        ' Password is a six-character text column.
        SalesmenEx.Fields(3).Len = 6

        SalesmenEx.Fields(4).Name = "Allow Void"
        SalesmenEx.Fields(4).Type = adBoolean
        ' Each BitDefault entry is written right after its field, so entries 0 to 3 follow the
        ' order of fields 4 to 7.
        SalesmenEx.BitDefault(0) = "Allow Void"

        SalesmenEx.Fields(5).Name = "Allow Returns"
        SalesmenEx.Fields(5).Type = adBoolean
        SalesmenEx.BitDefault(1) = "Allow Returns"

        SalesmenEx.Fields(6).Name = "Enabled"
        SalesmenEx.Fields(6).Type = adBoolean
        SalesmenEx.BitDefault(2) = "Enabled"

        SalesmenEx.Fields(7).Name = "Admin"
        SalesmenEx.Fields(7).Type = adBoolean
        SalesmenEx.BitDefault(3) = "Admin"

        SalesmenEx.Indexes(0).Name = "PrimaryKey"
        SalesmenEx.Indexes(0).Fields(0).Name = "Nr"
        SalesmenEx.Indexes(0).PrimaryKey = True
        SalesmenEx.SetDefault = False

    End Sub

    ''' <summary>
    ''' Keyed by Artnum, so each item appears only once in this table.
    ''' </summary>
    Public Sub Stocks_Extension()
        On Error Resume Next

        ' Bound 17 gives eighteen fields. Artdesl1ex, Artprice and Artqtyonhand are the only ones
        ' without a Len.
        ReDim STockEx.Fields(17)
        ReDim STockEx.Indexes(0)
        ReDim STockEx.Indexes(0).Fields(0)
        STockEx.Name = "Stocks Extension"

        STockEx.Fields(0).Name = "Artnum"
        STockEx.Fields(0).Type = adWChar
        ' Artnum is 20 wide, while POSLstItemsLink.Artnum and POSFavorites.ItemNo are 30 wide.
        STockEx.Fields(0).Len = 20

        STockEx.Fields(1).Name = "Artdesl1"
        STockEx.Fields(1).Type = adWChar
        STockEx.Fields(1).Len = 100

        STockEx.Fields(2).Name = "Artdesl1ex"
        ' A long text field, so no Len is set.
        STockEx.Fields(2).Type = adLongVarWChar

        STockEx.Fields(3).Name = "Artprice"
        STockEx.Fields(3).Type = adDouble

        STockEx.Fields(4).Name = "Artunit"
        STockEx.Fields(4).Type = adWChar
        STockEx.Fields(4).Len = 20

        STockEx.Fields(5).Name = "Artvatcat"
        STockEx.Fields(5).Type = adWChar
        STockEx.Fields(5).Len = 4

        STockEx.Fields(6).Name = "Artaccountnr"
        STockEx.Fields(6).Type = adWChar
        STockEx.Fields(6).Len = 10

        ' Artcomm1 to Artcomm10 are ten fields of 50 characters each, at positions 7 to 16.
        STockEx.Fields(7).Name = "Artcomm1"
        STockEx.Fields(7).Type = adWChar
        STockEx.Fields(7).Len = 50

        STockEx.Fields(8).Name = "Artcomm2"
        STockEx.Fields(8).Type = adWChar
        STockEx.Fields(8).Len = 50

        STockEx.Fields(9).Name = "Artcomm3"
        STockEx.Fields(9).Type = adWChar
        STockEx.Fields(9).Len = 50

        STockEx.Fields(10).Name = "Artcomm4"
        STockEx.Fields(10).Type = adWChar
        STockEx.Fields(10).Len = 50

        STockEx.Fields(11).Name = "Artcomm5"
        STockEx.Fields(11).Type = adWChar
        STockEx.Fields(11).Len = 50

        STockEx.Fields(12).Name = "Artcomm6"
        STockEx.Fields(12).Type = adWChar
        STockEx.Fields(12).Len = 50

        STockEx.Fields(13).Name = "Artcomm7"
        STockEx.Fields(13).Type = adWChar
        STockEx.Fields(13).Len = 50

        STockEx.Fields(14).Name = "Artcomm8"
        STockEx.Fields(14).Type = adWChar
        STockEx.Fields(14).Len = 50

        STockEx.Fields(15).Name = "Artcomm9"
        STockEx.Fields(15).Type = adWChar
        STockEx.Fields(15).Len = 50

        STockEx.Fields(16).Name = "Artcomm10"
        STockEx.Fields(16).Type = adWChar
        STockEx.Fields(16).Len = 50

        STockEx.Fields(17).Name = "Artqtyonhand"
        STockEx.Fields(17).Type = adDouble

        STockEx.Indexes(0).Name = "PrimaryKey"
        STockEx.Indexes(0).Fields(0).Name = "Artnum"
        STockEx.Indexes(0).PrimaryKey = True

        STockEx.SetDefault = False

    End Sub

    ''' <summary>
    ''' Fills layout 13 with three fields, starting with an auto-numbered Nr.
    ''' </summary>
    Public Sub CreatePOSFavorites()
        On Error Resume Next
        ReDim POSFavorites.Fields(2)
        ReDim POSFavorites.Indexes(0)
        ReDim POSFavorites.Indexes(0).Fields(0)
        POSFavorites.Name = "POSFavorites"
        POSFavorites.Fields(0).Name = "Nr"
        POSFavorites.Fields(0).Type = adInteger
        POSFavorites.Fields(0).AuotoInc = True

        POSFavorites.Fields(1).Name = "ItemNo"
        POSFavorites.Fields(1).Type = adWChar
        ' ItemNo is 30 wide, the width the widening methods give Item Nr in POS Transactions and
        ' POS Stock Bookings.
        POSFavorites.Fields(1).Len = 30

        POSFavorites.Fields(2).Name = "Description"
        POSFavorites.Fields(2).Type = adWChar
        POSFavorites.Fields(2).Len = 100

    End Sub

    ''' <summary>
    ''' Fills layout 14. TableNo is a plain adInteger without AuotoInc, so table numbers come from
    ''' the writer.
    ''' </summary>
    Public Sub CreatePOSTableplan()

        On Error Resume Next
        ReDim POSTableplan.Fields(1)
        ReDim POSTableplan.Indexes(0)
        ReDim POSTableplan.Indexes(0).Fields(0)
        POSTableplan.Name = "POSTableplan"
        POSTableplan.Fields(0).Name = "TableNo"
        POSTableplan.Fields(0).Type = adInteger

        POSTableplan.Fields(1).Name = "TableName"
        POSTableplan.Fields(1).Type = adWChar
        ' TableName holds up to 150 characters.
        POSTableplan.Fields(1).Len = 150

    End Sub

    ''' <summary>
    ''' Fills layout 15, which has the same shape as layout 14: an integer number and a
    ''' 150-character name.
    ''' </summary>
    Public Sub CreatePOSGuest()

        On Error Resume Next
        ReDim POSGuest.Fields(1)
        ReDim POSGuest.Indexes(0)
        ReDim POSGuest.Indexes(0).Fields(0)
        POSGuest.Name = "POSGuest"
        POSGuest.Fields(0).Name = "GuestNo"
        POSGuest.Fields(0).Type = adInteger

        POSGuest.Fields(1).Name = "GuestName"
        POSGuest.Fields(1).Type = adWChar
        POSGuest.Fields(1).Len = 150

    End Sub

    ''' <summary>
    ''' Fills layout 16: an auto-numbered Nr plus two description columns, each 150 characters wide.
    ''' </summary>
    Public Sub CreatePOSDrawer()
        On Error Resume Next
        ReDim POSDrawer.Fields(2)
        ReDim POSDrawer.Indexes(0)
        ReDim POSDrawer.Indexes(0).Fields(0)
        POSDrawer.Name = "POSDrawer"
        POSDrawer.Fields(0).Name = "Nr"
        POSDrawer.Fields(0).Type = adInteger
        POSDrawer.Fields(0).AuotoInc = True

        POSDrawer.Fields(1).Name = "Description"
        POSDrawer.Fields(1).Type = adWChar
        POSDrawer.Fields(1).Len = 150

        POSDrawer.Fields(2).Name = "Description2"
        POSDrawer.Fields(2).Type = adWChar
        POSDrawer.Fields(2).Len = 150

    End Sub

    ''' <summary>
    ''' Fills layout 17, which has ten fields, none of them auto-numbered. FButton, User and
    ''' FontSize are the integer columns, and the rest are text.
    ''' </summary>
    Public Sub CreatePOSGastroStyle()
        On Error Resume Next
        ReDim POSGastroStyle.Fields(9)

        ReDim POSGastroStyle.Indexes(0)
        ReDim POSGastroStyle.Indexes(0).Fields(0)
        POSGastroStyle.Name = "POSGastroStyle"

        POSGastroStyle.Fields(0).Name = "FSize"
        POSGastroStyle.Fields(0).Type = adWChar
        POSGastroStyle.Fields(0).Len = 30

        POSGastroStyle.Fields(1).Name = "FButton"
        POSGastroStyle.Fields(1).Type = adInteger

        POSGastroStyle.Fields(2).Name = "User"
        POSGastroStyle.Fields(2).Type = adInteger

        POSGastroStyle.Fields(3).Name = "Comments"
        POSGastroStyle.Fields(3).Type = adWChar
        POSGastroStyle.Fields(3).Len = 150

        POSGastroStyle.Fields(4).Name = "FColor"
        POSGastroStyle.Fields(4).Type = adWChar
        POSGastroStyle.Fields(4).Len = 30

        POSGastroStyle.Fields(5).Name = "FontName"
        POSGastroStyle.Fields(5).Type = adWChar
        POSGastroStyle.Fields(5).Len = 100

        POSGastroStyle.Fields(6).Name = "FontSize"
        POSGastroStyle.Fields(6).Type = adInteger

        POSGastroStyle.Fields(7).Name = "Style"
        POSGastroStyle.Fields(7).Type = adWChar
        POSGastroStyle.Fields(7).Len = 20

        POSGastroStyle.Fields(8).Name = "Align"
        POSGastroStyle.Fields(8).Type = adWChar
        POSGastroStyle.Fields(8).Len = 20

        POSGastroStyle.Fields(9).Name = "ForeColor"
        POSGastroStyle.Fields(9).Type = adWChar
        POSGastroStyle.Fields(9).Len = 30

    End Sub

    ''' <summary>
    ''' Fills layout 18: Code is five characters wide, Percent is a double and Description is fifty
    ''' characters wide.
    ''' </summary>
    Public Sub CreatePOSDiscount()

        On Error Resume Next
        ReDim POSDiscount.Fields(2)

        ReDim POSDiscount.Indexes(0)
        ReDim POSDiscount.Indexes(0).Fields(0)

        POSDiscount.Name = "POSDiscount"

        POSDiscount.Fields(0).Name = "Code"
        POSDiscount.Fields(0).Type = adWChar
        POSDiscount.Fields(0).Len = 5

        POSDiscount.Fields(1).Name = "Percent"
        POSDiscount.Fields(1).Type = adDouble

        POSDiscount.Fields(2).Name = "Description"
        POSDiscount.Fields(2).Type = adWChar
        POSDiscount.Fields(2).Len = 50

    End Sub

    ''' <summary>
    ''' Fills layout 19: an auto-numbered Nr, a five-character Code like the one in POSDiscount, a
    ''' fifty-character TemplateName and two booleans, Template and Default.
    ''' </summary>
    Public Sub CreatePOSTemplate()

        On Error Resume Next

        ReDim POSTemplate.Fields(4)

        ReDim POSTemplate.Indexes(0)
        ReDim POSTemplate.Indexes(0).Fields(0)

        POSTemplate.Name = "POSTemplate"

        POSTemplate.Fields(0).Name = "Nr"
        POSTemplate.Fields(0).Type = adInteger
        POSTemplate.Fields(0).AuotoInc = True

        POSTemplate.Fields(1).Name = "Code"
        POSTemplate.Fields(1).Type = adWChar
        POSTemplate.Fields(1).Len = 5

        POSTemplate.Fields(2).Name = "TemplateName"
        POSTemplate.Fields(2).Type = adWChar
        POSTemplate.Fields(2).Len = 50

        POSTemplate.Fields(3).Name = "Template"
        POSTemplate.Fields(3).Type = adBoolean

        POSTemplate.Fields(4).Name = "Default"
        POSTemplate.Fields(4).Type = adBoolean

    End Sub
    ''' <summary>
    ''' Fills layout 20. TransNr and Key are adInteger, the same types as the Transaction Nr and Key
    ''' pair that keys POS Transactions, and the two item columns are 30 wide.
    ''' </summary>
    Public Sub CreatePOSLinkItems()

        On Error Resume Next

        ReDim POSLinkItems.Fields(3)

        ReDim POSLinkItems.Indexes(0)
        ReDim POSLinkItems.Indexes(0).Fields(0)

        POSLinkItems.Name = "POSLinkItems"

        POSLinkItems.Fields(0).Name = "TransNr"
        POSLinkItems.Fields(0).Type = adInteger


        POSLinkItems.Fields(1).Name = "MainItemNr"
        POSLinkItems.Fields(1).Type = adWChar
        POSLinkItems.Fields(1).Len = 30

        POSLinkItems.Fields(2).Name = "LinkItemsNr"
        POSLinkItems.Fields(2).Type = adWChar
        POSLinkItems.Fields(2).Len = 30

        POSLinkItems.Fields(3).Name = "Key"
        POSLinkItems.Fields(3).Type = adInteger

    End Sub

    ''' <summary>
    ''' Fills layout 21: an auto-numbered Nr and a long text column, so Text has no width set.
    ''' </summary>
    Public Sub CreatePOSGenText()

        On Error Resume Next

        ReDim POSGenText.Fields(1)

        ReDim POSGenText.Indexes(0)
        ReDim POSGenText.Indexes(0).Fields(0)

        POSGenText.Name = "POSGenText"

        POSGenText.Fields(0).Name = "Nr"
        POSGenText.Fields(0).Type = adInteger
        POSGenText.Fields(0).AuotoInc = True

        POSGenText.Fields(1).Name = "Text"
        POSGenText.Fields(1).Type = adLongVarWChar

    End Sub
    ''' <summary>
    ''' Fills layout 22: an integer LstNr and a 30-character Artnum, wider than the 20 of Stocks
    ''' Extension.Artnum.
    ''' </summary>
    Public Sub CreatePOSLstItemsLink()

        On Error Resume Next

        ReDim POSLstItemsLink.Fields(1)

        ReDim POSLstItemsLink.Indexes(0)
        ReDim POSLstItemsLink.Indexes(0).Fields(0)

        POSLstItemsLink.Name = "POSLstItemsLink"

        POSLstItemsLink.Fields(0).Name = "LstNr"
        POSLstItemsLink.Fields(0).Type = adInteger

        POSLstItemsLink.Fields(1).Name = "Artnum"
        POSLstItemsLink.Fields(1).Type = adWChar
        POSLstItemsLink.Fields(1).Len = 30

    End Sub

    ''' <summary>
    ''' Fills layout 23: an auto-numbered Nr, an integer LstNr of the same type as the one in
    ''' POSLstItemsLink, and a 30-character Name.
    ''' </summary>
    Public Sub CreatePOSLstLink()

        On Error Resume Next

        ReDim POSLstLink.Fields(2)

        ReDim POSLstLink.Indexes(0)
        ReDim POSLstLink.Indexes(0).Fields(0)

        POSLstLink.Name = "POSLstLink"

        POSLstLink.Fields(0).Name = "Nr"
        POSLstLink.Fields(0).Type = adInteger
        POSLstLink.Fields(0).AuotoInc = True

        POSLstLink.Fields(1).Name = "LstNr"
        POSLstLink.Fields(1).Type = adInteger

        POSLstLink.Fields(2).Name = "Name"
        POSLstLink.Fields(2).Type = adWChar
        POSLstLink.Fields(2).Len = 30

    End Sub

    ''' <summary>
    ''' VoucherNr is the primary key, so each voucher number appears only once in this table.
    ''' </summary>
    Public Sub CreatePOSGiftVoucherH()
        ' Fills layout 24 with ten fields.
        On Error Resume Next
        ReDim POSGVH.Fields(9)

        ReDim POSGVH.Indexes(0)
        ReDim POSGVH.Indexes(0).Fields(0)

        POSGVH.Name = "POSGiftVoucherH"

        POSGVH.Fields(0).Name = "VoucherNr"
        POSGVH.Fields(0).Type = adWChar
        POSGVH.Fields(0).Len = 30

        POSGVH.Fields(1).Name = "Text"
        POSGVH.Fields(1).Type = adWChar
        ' At 255 characters, Text is wider than any other adWChar column in this class.
        POSGVH.Fields(1).Len = 255

        POSGVH.Fields(2).Name = "Amount"
        POSGVH.Fields(2).Type = adDouble

        ' Amount, Used and Balance are three separate doubles, and nothing in this layout derives
        ' one from the others.
        POSGVH.Fields(3).Name = "Used"
        POSGVH.Fields(3).Type = adDouble

        POSGVH.Fields(4).Name = "Balance"
        POSGVH.Fields(4).Type = adDouble

        POSGVH.Fields(5).Name = "Date Entered"
        POSGVH.Fields(5).Type = adDate

        POSGVH.Fields(6).Name = "Entered By"
        POSGVH.Fields(6).Type = adWChar
        POSGVH.Fields(6).Len = 30

        POSGVH.Fields(7).Name = "Date Updated"
        POSGVH.Fields(7).Type = adDate

        POSGVH.Fields(8).Name = "Updated By"
        POSGVH.Fields(8).Type = adWChar
        POSGVH.Fields(8).Len = 30

        POSGVH.Fields(9).Name = "BuyerAddressNr"
        POSGVH.Fields(9).Type = adInteger

        POSGVH.Indexes(0).Name = "PrimaryKey"
        POSGVH.Indexes(0).Fields(0).Name = "VoucherNr"
        POSGVH.Indexes(0).PrimaryKey = True
    End Sub

    ''' <summary>
    ''' Indexes(3) needs Fields(1) for its two columns, while the other three indexes have one
    ''' column each.
    ''' </summary>
    Public Sub CreatePOSGiftVoucherD()
        ' Fills layout 25: an auto-numbered Nr key plus three non-primary indexes, on VoucherNr,
        ' on CustomerNr, and on the pair of both.
        On Error Resume Next
        ReDim POSGVD.Fields(7)
        ReDim POSGVD.Indexes(3)
        ReDim POSGVD.Indexes(0).Fields(0)
        ReDim POSGVD.Indexes(1).Fields(0)
        ReDim POSGVD.Indexes(2).Fields(0)
        ReDim POSGVD.Indexes(3).Fields(1)


        POSGVD.Name = "POSGiftVoucherD"

        POSGVD.Fields(0).Name = "Nr"
        POSGVD.Fields(0).Type = adInteger
        ' Nr is the key, so one voucher number can appear in many detail rows, which VoucherNrKey
        ' indexes.
        POSGVD.Fields(0).AuotoInc = True

        POSGVD.Fields(1).Name = "VoucherNr"
        POSGVD.Fields(1).Type = adWChar
        ' The same type and width as the VoucherNr key of POSGiftVoucherH.
        POSGVD.Fields(1).Len = 30

        POSGVD.Fields(2).Name = "CustomerNr"
        POSGVD.Fields(2).Type = adInteger

        POSGVD.Fields(3).Name = "Date"
        POSGVD.Fields(3).Type = adDate

        POSGVD.Fields(4).Name = "Amount"
        POSGVD.Fields(4).Type = adDouble

        POSGVD.Fields(5).Name = "Date Entered"
        POSGVD.Fields(5).Type = adDate

        POSGVD.Fields(6).Name = "Entered By"
        POSGVD.Fields(6).Type = adWChar
        POSGVD.Fields(6).Len = 30

        POSGVD.Fields(7).Name = "TranNr"
        ' TranNr is adInteger, the same type as POS Transactions.[Transaction Nr].
        POSGVD.Fields(7).Type = adInteger

        POSGVD.Indexes(0).Name = "PrimaryKey"
        POSGVD.Indexes(0).Fields(0).Name = "Nr"
        POSGVD.Indexes(0).PrimaryKey = True

        POSGVD.Indexes(1).Name = "VoucherNrKey"
        POSGVD.Indexes(1).Fields(0).Name = "VoucherNr"
        ' Written as False explicitly, which leaves index 0 as the only primary key in this
        ' layout.
        POSGVD.Indexes(1).PrimaryKey = False

        POSGVD.Indexes(2).Name = "CustomerNrKey"
        POSGVD.Indexes(2).Fields(0).Name = "CustomerNr"
        POSGVD.Indexes(2).PrimaryKey = False

        POSGVD.Indexes(3).Name = "VoucherCustomerKey"
        POSGVD.Indexes(3).Fields(0).Name = "VoucherNr"
        POSGVD.Indexes(3).Fields(1).Name = "CustomerNr"
        ' VoucherCustomerKey covers both columns in the order VoucherNr, then CustomerNr.
        POSGVD.Indexes(3).PrimaryKey = False

    End Sub
    Public Function CreateTempTable(ByVal sOrigname As String, ByVal sTable As String) As Boolean

        Try
        Catch exc As Exception
            Exit Function
        End Try

    End Function


End Class
