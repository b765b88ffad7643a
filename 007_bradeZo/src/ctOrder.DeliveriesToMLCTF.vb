' Builds table definitions one table at a time in the shared tempComp object: each Make method
' sets the table name, the columns with their type codes and character lengths, the indexes with
' their key columns, which index is the primary key, the names of Boolean columns in BitDefault,
' and a SetDefault flag. Every method starts by re-dimensioning tempComp.Fields and
' tempComp.Indexes, which discards the previous table's columns and indexes, so the caller has to
' use tempComp before calling the next method. BitDefault is resized only in methods whose table
' has Boolean columns, and SetDefault is True in exactly those methods. Each body sits in a Try
' with an empty Catch, so a failure leaves tempComp partly filled and the caller is not told.
Partial Public Class ctOrder
    ''' <summary>
    ''' Describes the Deliveries table: ten columns, a one-column primary key on Nr, and three
    ''' secondary indexes on Date plus Nr, on Invoice and on Order.
    ''' </summary>
    Private Sub MakeDeliveries()


        ' The Catch below is empty, so an exception partway through is discarded and tempComp
        ' keeps whatever had been set up to that point.
        Try

            ' VB array bounds are upper indexes, not counts, so Fields(9) gives ten slots, 0
            ' through 9, one for each column assigned below; ReDim without Preserve also drops the
            ' previous table's columns.
            ReDim tempComp.Fields(9)
            ReDim tempComp.Indexes(3)
            ' The inner key-column arrays are sized only after Indexes is re-dimensioned, because
            ' that replaces every index element and any inner array it held; Indexes(1).Fields(1)
            ' gets two slots because DateKey is made of Date and Nr.
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(1)
            ReDim tempComp.Indexes(2).Fields(0)
            ReDim tempComp.Indexes(3).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "Deliveries"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "bLastInv"
            tempComp.Fields(0).Type = adBoolean
            ' BitDefault has its own numbering, separate from Fields, and grows by one slot for
            ' each Boolean column; Preserve keeps the entries already stored. Here bLastInv is
            ' field 0 and bit entry 0.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "bLastInv"

            tempComp.Fields(1).Name = "bSelected"
            tempComp.Fields(1).Type = adBoolean
            ' bSelected is field 1 and bit entry 1, so after this step BitDefault holds exactly
            ' these two names.
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "bSelected"

            tempComp.Fields(2).Name = "Date"
            ' Numeric type codes are written as literals next to the named adWChar and adBoolean
            ' constants; Len is set only on adWChar columns, so columns like this one carry no
            ' length.
            tempComp.Fields(2).Type = 7

            tempComp.Fields(3).Name = "Date Entered"
            tempComp.Fields(3).Type = 7

            tempComp.Fields(4).Name = "Date Updated"
            tempComp.Fields(4).Type = 7

            tempComp.Fields(5).Name = "Entered By"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 10

            tempComp.Fields(6).Name = "Invoice"
            tempComp.Fields(6).Type = 3

            tempComp.Fields(7).Name = "Nr"
            tempComp.Fields(7).Type = 3

            tempComp.Fields(8).Name = "Order"
            tempComp.Fields(8).Type = 3

            tempComp.Fields(9).Name = "Updated By"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10

            ' Index names are free text. This one is called PrimaryKey and is also flagged with
            ' PrimaryKey = True, but other methods give the primary index a different name, so the
            ' flag, not the name, marks it.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            ' Date comes first and Nr second, so DateKey orders rows by date, and Nr separates
            ' rows that share a date.
            tempComp.Indexes(1).Name = "DateKey"
            tempComp.Indexes(1).Fields(0).Name = "Date"
            tempComp.Indexes(1).Fields(1).Name = "Nr"

            tempComp.Indexes(2).Name = "InvoiceKey"
            tempComp.Indexes(2).Fields(0).Name = "Invoice"

            tempComp.Indexes(3).Name = "OrderKey"
            tempComp.Indexes(3).Fields(0).Name = "Order"
            ' True here, as in every method that fills BitDefault; methods without Boolean columns
            ' set it False.
            tempComp.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Describes DeliveryLocation, which keeps much of the Deliveries column set under names
    ''' without spaces, drops the Boolean columns and Date, and adds OrdlocFrom and OrdlocTo; with
    ''' no Date column, its composite index leads with OrderNr.
    ''' </summary>
    Private Sub MakeDeliveryLocation()


        Try

            ' Fields(8) gives nine slots: the ten Deliveries columns, minus bLastInv, bSelected
            ' and Date, plus OrdlocFrom and OrdlocTo, so 10 - 3 + 2 = 9.
            ReDim tempComp.Fields(8)
            ReDim tempComp.Indexes(3)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(1)
            ReDim tempComp.Indexes(2).Fields(0)
            ReDim tempComp.Indexes(3).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "DeliveryLocation"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "OrdlocFrom"
            tempComp.Fields(0).Type = 3

            tempComp.Fields(1).Name = "OrdlocTo"
            tempComp.Fields(1).Type = 3

            tempComp.Fields(2).Name = "DateEntered"
            tempComp.Fields(2).Type = 7

            tempComp.Fields(3).Name = "DateUpdated"
            tempComp.Fields(3).Type = 7

            tempComp.Fields(4).Name = "EnteredBy"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 10

            tempComp.Fields(5).Name = "InvoiceNr"
            tempComp.Fields(5).Type = 3

            tempComp.Fields(6).Name = "Nr"
            tempComp.Fields(6).Type = 3

            tempComp.Fields(7).Name = "OrderNr"
            tempComp.Fields(7).Type = 3

            tempComp.Fields(8).Name = "UpdatedBy"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            ' OrderNrKey and OrderKey both start with OrderNr; OrderNrKey adds Nr as a second
            ' column, while OrderKey holds OrderNr alone.
            tempComp.Indexes(1).Name = "OrderNrKey"
            tempComp.Indexes(1).Fields(0).Name = "OrderNr"
            tempComp.Indexes(1).Fields(1).Name = "Nr"

            tempComp.Indexes(2).Name = "InvoiceKey"
            tempComp.Indexes(2).Fields(0).Name = "InvoiceNr"

            tempComp.Indexes(3).Name = "OrderKey"
            tempComp.Indexes(3).Fields(0).Name = "OrderNr"
            ' False because no column here is Boolean; this method does not touch BitDefault, so
            ' it still holds whatever an earlier method put there.
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Describes Delivery Details, keyed by Delivery plus an auto-incremented Key, with a second
    ''' composite index on the Order and Order Key pair.
    ''' </summary>
    Private Sub MakeDeliveryDetails()


        Try

            ' Both indexes here are composite, so each inner Fields array below gets two slots.
            ReDim tempComp.Fields(8)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(1)
            ReDim tempComp.Indexes(1).Fields(1)

            'TABLE PROPERTIES
            tempComp.Name = "Delivery Details"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "Date Entered"
            tempComp.Fields(0).Type = 7

            tempComp.Fields(1).Name = "Date Updated"
            tempComp.Fields(1).Type = 7

            tempComp.Fields(2).Name = "Delivery"
            tempComp.Fields(2).Type = 3

            tempComp.Fields(3).Name = "Entered By"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10

            tempComp.Fields(4).Name = "Key"
            tempComp.Fields(4).Type = 3
            ' AuotoInc, spelled as the member is declared, marks Key as auto-incremented; Key is
            ' the second column of the primary key, after Delivery.
            tempComp.Fields(4).AuotoInc = True

            tempComp.Fields(5).Name = "Order"
            tempComp.Fields(5).Type = 3

            tempComp.Fields(6).Name = "Order Key"
            tempComp.Fields(6).Type = 3

            tempComp.Fields(7).Name = "Quantity"
            ' Quantity uses type code 5, the same code given to the Amount, Menge and PurPrice
            ' columns elsewhere in this class, and not the code 3 used for the number columns.
            tempComp.Fields(7).Type = 5

            tempComp.Fields(8).Name = "Updated By"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Delivery"
            tempComp.Indexes(0).Fields(1).Name = "Key"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.Indexes(1).Name = "OrderKey"
            tempComp.Indexes(1).Fields(0).Name = "Order"
            tempComp.Indexes(1).Fields(1).Name = "Order Key"
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes Deposit Codes: four columns, with the two-character Code as the whole primary key.
    ''' </summary>
    Private Sub MakeDepositCodes()


        Try

            ' Four columns and one single-column index, hence the bounds 3, 0 and 0.
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "Deposit Codes"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "Account"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 10

            tempComp.Fields(1).Name = "Amount"
            tempComp.Fields(1).Type = 5

            tempComp.Fields(2).Name = "Code"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 2

            tempComp.Fields(3).Name = "Description"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 50

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes Dossier, whose only index is a three-column primary key on DosOrdNum, DosOrdKey
    ''' and DosNum, with DosNum auto-incremented.
    ''' </summary>
    Private Sub MakeDossier()


        Try

            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ' Fields(2) makes three key-column slots for the composite primary key.
            ReDim tempComp.Indexes(0).Fields(2)

            'TABLE PROPERTIES
            tempComp.Name = "Dossier"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "DosCheck"
            tempComp.Fields(0).Type = adBoolean
            ' DosCheck is the only Boolean column here, so BitDefault is resized to one slot;
            ' ReDim Preserve to a smaller bound also drops any extra entries left by an earlier
            ' method.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "DosCheck"

            tempComp.Fields(1).Name = "DosNum"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).AuotoInc = True

            tempComp.Fields(2).Name = "DosOrdKey"
            tempComp.Fields(2).Type = 3

            tempComp.Fields(3).Name = "DosOrdNum"
            tempComp.Fields(3).Type = 3

            tempComp.Fields(4).Name = "DosPercentage"
            tempComp.Fields(4).Type = 3


            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "DosOrdNum"
            tempComp.Indexes(0).Fields(1).Name = "DosOrdKey"
            ' DosNum comes last in the key, so rows are ordered by DosOrdNum and DosOrdKey before
            ' the auto-incremented number.
            tempComp.Indexes(0).Fields(2).Name = "DosNum"
            tempComp.Indexes(0).PrimaryKey = True
            ' True because BitDefault was filled with DosCheck above.
            tempComp.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes Frutt Info2: the text columns AEArt, BST, BT and IC Code, a Menge value and an
    ''' auto-incremented Nr, with an index on OrderNr.
    ''' </summary>
    Private Sub MakeFruttInfo2()


        Try

            ' Seven columns and two single-column indexes. Here the OrderNr index takes position 0
            ' and the primary key position 1, so the primary index is not always first in the
            ' array.
            ReDim tempComp.Fields(6)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "Frutt Info2"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "AEArt"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 4

            tempComp.Fields(1).Name = "BST"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 5

            tempComp.Fields(2).Name = "BT"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 3

            ' IC Code is the widest text column here at 100 characters; the widths 4, 5 and 3 of
            ' AEArt, BST and BT are repeated exactly in Frutt Info2 Split.
            tempComp.Fields(3).Name = "IC Code"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 100

            tempComp.Fields(4).Name = "Menge"
            tempComp.Fields(4).Type = 5

            tempComp.Fields(5).Name = "Nr"
            tempComp.Fields(5).Type = 3
            tempComp.Fields(5).AuotoInc = True

            tempComp.Fields(6).Name = "OrderNr"
            tempComp.Fields(6).Type = 3

            tempComp.Indexes(0).Name = "OrderKey"
            tempComp.Indexes(0).Fields(0).Name = "OrderNr"

            tempComp.Indexes(1).Name = "PrimaryKey"
            tempComp.Indexes(1).Fields(0).Name = "Nr"
            tempComp.Indexes(1).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes Frutt Info2 Split, which repeats the Frutt Info2 columns without the
    ''' auto-incremented Nr and adds a ten-character Code; its primary key is OrderNr plus Code
    ''' instead of a row number.
    ''' </summary>
    Private Sub MakeFruttInfo2Split()


        Try

            ReDim tempComp.Fields(6)
            ReDim tempComp.Indexes(0)
            ' Two key-column slots for the OrderNr plus Code primary key, the only index of this
            ' table.
            ReDim tempComp.Indexes(0).Fields(1)

            'TABLE PROPERTIES
            tempComp.Name = "Frutt Info2 Split"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "AEArt"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 4

            tempComp.Fields(1).Name = "BST"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 5

            tempComp.Fields(2).Name = "BT"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 3

            tempComp.Fields(3).Name = "Code"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10

            tempComp.Fields(4).Name = "IC Code"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 100

            tempComp.Fields(5).Name = "Menge"
            tempComp.Fields(5).Type = 5

            tempComp.Fields(6).Name = "OrderNr"
            tempComp.Fields(6).Type = 3

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "OrderNr"
            tempComp.Indexes(0).Fields(1).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes ItemPurPrice: rows of PurPrice and Quantity for each ItemNr, each row numbered by
    ''' an auto-incremented Nr.
    ''' </summary>
    Private Sub MakeItemPurPrice()


        Try

            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(1)

            'TABLE PROPERTIES
            tempComp.Name = "ItemPurPrice"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "ItemNr"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 30

            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).AuotoInc = True

            tempComp.Fields(2).Name = "PurPrice"
            tempComp.Fields(2).Type = 5

            tempComp.Fields(3).Name = "Quantity"
            tempComp.Fields(3).Type = 5

            ' ItemNr comes before Nr in the primary key, so rows for one item sit together,
            ' ordered by their auto-incremented number.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "ItemNr"
            tempComp.Indexes(0).Fields(1).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLB002: the UserName, UserNr and UserPaswr columns, the Def-prefixed columns, and
    ''' StandardSalesman and StandardBranch. UserNr is auto-incremented and is the primary key, and
    ''' UserName has a second index.
    ''' </summary>
    Private Sub MakeMLB002()


        Try

            ReDim tempComp.Fields(10)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "MLB002"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "UserName"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 20

            tempComp.Fields(1).Name = "UserNr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).AuotoInc = True

            tempComp.Fields(2).Name = "UserPaswr"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10

            tempComp.Fields(3).Name = "DefIncAccount"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10

            tempComp.Fields(4).Name = "DefComment1"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 50

            tempComp.Fields(5).Name = "DefItemDesc"
            tempComp.Fields(5).Type = adBoolean
            ' DefItemDesc is field 5 but bit entry 0, since BitDefault counts only Boolean
            ' columns; it is the only one here, so BitDefault ends with one slot.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "DefItemDesc"

            tempComp.Fields(6).Name = "DefLocation"
            tempComp.Fields(6).Type = 3

            tempComp.Fields(7).Name = "DefStocksAcct"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 10

            tempComp.Fields(8).Name = "DefStocksComm1"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 50

            tempComp.Fields(9).Name = "StandardSalesman"
            tempComp.Fields(9).Type = 3

            tempComp.Fields(10).Name = "StandardBranch"
            tempComp.Fields(10).Type = 3

            ' The primary index is named UserNrKey rather than PrimaryKey; the PrimaryKey = True
            ' line marks it.
            tempComp.Indexes(0).Name = "UserNrKey"
            tempComp.Indexes(0).Fields(0).Name = "UserNr"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.Indexes(1).Name = "UserNameKey"
            tempComp.Indexes(1).Fields(0).Name = "UserName"
            tempComp.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLB003: three numeric columns, with the pair UserPModNr and UserPNr as the primary
    ''' key.
    ''' </summary>
    Private Sub MakeMLB003()


        Try

            ReDim tempComp.Fields(2)
            ReDim tempComp.Indexes(1)
            ' Index 0 needs two key-column slots for the composite primary key, and index 1 one
            ' slot for UserPNr alone.
            ReDim tempComp.Indexes(0).Fields(1)
            ReDim tempComp.Indexes(1).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "MLB003"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "UserPAccess"
            ' Type code 2 is used here and for several MLC001 columns, while UserPNr below gets
            ' code 3.
            tempComp.Fields(0).Type = 2

            tempComp.Fields(1).Name = "UserPModNr"
            tempComp.Fields(1).Type = 2

            tempComp.Fields(2).Name = "UserPNr"
            tempComp.Fields(2).Type = 3

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "UserPModNr"
            tempComp.Indexes(0).Fields(1).Name = "UserPNr"
            tempComp.Indexes(0).PrimaryKey = True

            ' The primary key leads with UserPModNr, so this separate one-column index is what
            ' orders rows by UserPNr alone.
            tempComp.Indexes(1).Name = "UserPNrKey"
            tempComp.Indexes(1).Fields(0).Name = "UserPNr"
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLC001, the largest table in this class with 46 columns: the Cus-prefixed columns,
    ''' the entry and update columns, the Inactive, Lock, Cusremind and CashPay flags, and five
    ''' one-column indexes, of which the one on Cusnum is the primary key.
    ''' </summary>
    Private Sub MakeMLC001()


        Try

            ' Fields(45) gives 46 slots, 0 through 45. A new column needs a higher bound here and
            ' the next free index, the way CashPay and Cusbranch take 44 and 45.
            ReDim tempComp.Fields(45)
            ReDim tempComp.Indexes(4)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(0)
            ReDim tempComp.Indexes(3).Fields(0)
            ReDim tempComp.Indexes(4).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "MLC001"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "Cusabc"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2

            tempComp.Fields(1).Name = "Cusacctn1"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 10

            tempComp.Fields(2).Name = "Cusacctn2"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10

            tempComp.Fields(3).Name = "Cusacokey"
            tempComp.Fields(3).Type = 3

            tempComp.Fields(4).Name = "Cusadnum"
            tempComp.Fields(4).Type = 3

            tempComp.Fields(5).Name = "CusBESR"
            tempComp.Fields(5).Type = 3

            tempComp.Fields(6).Name = "Cusboni"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 2

            tempComp.Fields(7).Name = "Cuscomm1"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 30

            ' Positions 0 through 43 follow the case-insensitive text order of the names, which
            ' puts Cuscomm10 between Cuscomm1 and Cuscomm2; the index number, not the name,
            ' decides each column's slot.
            tempComp.Fields(8).Name = "Cuscomm10"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 30

            tempComp.Fields(9).Name = "Cuscomm2"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 30

            tempComp.Fields(10).Name = "Cuscomm3"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 30

            tempComp.Fields(11).Name = "Cuscomm4"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 30

            tempComp.Fields(12).Name = "Cuscomm5"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 30

            tempComp.Fields(13).Name = "Cuscomm6"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 30

            tempComp.Fields(14).Name = "Cuscomm7"
            tempComp.Fields(14).Type = adWChar
            tempComp.Fields(14).Len = 30

            tempComp.Fields(15).Name = "Cuscomm8"
            tempComp.Fields(15).Type = adWChar
            tempComp.Fields(15).Len = 30

            tempComp.Fields(16).Name = "Cuscomm9"
            tempComp.Fields(16).Type = adWChar
            tempComp.Fields(16).Len = 30

            tempComp.Fields(17).Name = "Cuscond"
            tempComp.Fields(17).Type = adWChar
            tempComp.Fields(17).Len = 2

            tempComp.Fields(18).Name = "Cuscorracokey"
            tempComp.Fields(18).Type = 3

            tempComp.Fields(19).Name = "Cuscorradnum"
            tempComp.Fields(19).Type = 3

            tempComp.Fields(20).Name = "Cuscount"
            tempComp.Fields(20).Type = adWChar
            tempComp.Fields(20).Len = 3

            tempComp.Fields(21).Name = "Cuscredit"
            tempComp.Fields(21).Type = 5

            tempComp.Fields(22).Name = "Cuscurrency"
            tempComp.Fields(22).Type = adWChar
            tempComp.Fields(22).Len = 3

            tempComp.Fields(23).Name = "Cusdelacokey"
            tempComp.Fields(23).Type = 3

            tempComp.Fields(24).Name = "Cusdeladnum"
            tempComp.Fields(24).Type = 3

            tempComp.Fields(25).Name = "Cusdisccat"
            tempComp.Fields(25).Type = 2

            tempComp.Fields(26).Name = "Cusname"
            tempComp.Fields(26).Type = adWChar
            tempComp.Fields(26).Len = 50

            tempComp.Fields(27).Name = "Cusnum"
            tempComp.Fields(27).Type = 3

            tempComp.Fields(28).Name = "Cusplace"
            tempComp.Fields(28).Type = adWChar
            tempComp.Fields(28).Len = 30

            tempComp.Fields(29).Name = "Cuspricecat"
            tempComp.Fields(29).Type = 2

            tempComp.Fields(30).Name = "Cusremind"
            tempComp.Fields(30).Type = adBoolean
            ' Cusremind is field 30 but bit entry 0. The Boolean columns after it take bit entries
            ' 1, 2 and 3 in field order, so each ReDim Preserve grows BitDefault by exactly one.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Cusremind"

            tempComp.Fields(31).Name = "Cusremindlevel"
            tempComp.Fields(31).Type = 2

            tempComp.Fields(32).Name = "Cussales"
            tempComp.Fields(32).Type = 2

            tempComp.Fields(33).Name = "Cusship"
            tempComp.Fields(33).Type = adWChar
            tempComp.Fields(33).Len = 50

            tempComp.Fields(34).Name = "Cusshon"
            tempComp.Fields(34).Type = adWChar
            tempComp.Fields(34).Len = 10

            tempComp.Fields(35).Name = "Cusvatcat"
            tempComp.Fields(35).Type = adWChar
            tempComp.Fields(35).Len = 4

            tempComp.Fields(36).Name = "Cusvatnum"
            tempComp.Fields(36).Type = adWChar
            tempComp.Fields(36).Len = 10

            tempComp.Fields(37).Name = "Cuszipc"
            tempComp.Fields(37).Type = adWChar
            tempComp.Fields(37).Len = 10

            tempComp.Fields(38).Name = "Date Entered"
            tempComp.Fields(38).Type = 7

            tempComp.Fields(39).Name = "Date Updated"
            tempComp.Fields(39).Type = 7

            tempComp.Fields(40).Name = "Entered By"
            tempComp.Fields(40).Type = adWChar
            tempComp.Fields(40).Len = 10

            tempComp.Fields(41).Name = "Inactive"
            tempComp.Fields(41).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Inactive"

            tempComp.Fields(42).Name = "Lock"
            tempComp.Fields(42).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Lock"

            tempComp.Fields(43).Name = "Updated By"
            tempComp.Fields(43).Type = adWChar
            tempComp.Fields(43).Len = 10

            ' CashPay and Cusbranch come after Updated By, outside the text order of the rest;
            ' CashPay takes bit entry 3, the next after Lock at 2.
            tempComp.Fields(44).Name = "CashPay"
            tempComp.Fields(44).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "CashPay"

            tempComp.Fields(45).Name = "Cusbranch"
            tempComp.Fields(45).Type = 2

            ' The primary index is named CusnumKey; the other four indexes each cover one column,
            ' and none of them is marked PrimaryKey.
            tempComp.Indexes(0).Name = "CusnumKey"
            tempComp.Indexes(0).Fields(0).Name = "Cusnum"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.Indexes(1).Name = "CusadnumKey"
            tempComp.Indexes(1).Fields(0).Name = "Cusadnum"

            tempComp.Indexes(2).Name = "CusplaceKey"
            tempComp.Indexes(2).Fields(0).Name = "Cusplace"

            tempComp.Indexes(3).Name = "CusshonKey"
            tempComp.Indexes(3).Fields(0).Name = "Cusshon"

            tempComp.Indexes(4).Name = "CuszipcKey"
            tempComp.Indexes(4).Fields(0).Name = "Cuszipc"
            ' True because BitDefault now holds the four Boolean column names Cusremind, Inactive,
            ' Lock and CashPay.
            tempComp.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLCTF, a two-column table: a six-character Code, which is the primary key, and a
    ''' Text of up to 250 characters.
    ''' </summary>
    Private Sub MakeMLCTF()


        Try

            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            'TABLE PROPERTIES
            tempComp.Name = "MLCTF"

            'Fields: Name, Type, Length, Index
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 6

            tempComp.Fields(1).Name = "Text"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 250

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            ' False, and BitDefault is left untouched, because this table has no Boolean column.
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
End Class
