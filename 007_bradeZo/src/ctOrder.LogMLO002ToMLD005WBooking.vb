' Builds in-memory table layouts for ten tables, one per private method, by filling the shared
' tempComp member with a table name, column definitions (name, type constant such as adInteger,
' length for character columns, the AuotoInc flag) and index definitions. Each method first ReDims
' tempComp's Fields and Indexes to the exact sizes it needs, which replaces the previous layout's
' columns and indexes, and then fills every slot by position. Nothing is returned, so the result
' lives only in tempComp until the next method overwrites it. Every method discards exceptions in
' an empty Catch. The booking layout also sends SQL to the database when g_nDatabaseType is 1.
Option Strict Off
Option Explicit On

Imports melraNo

Partial Public Class ctOrder

    ''' <summary>
    ''' Lays out Log_MLO002: six columns keyed by order number, with two integer status columns, a
    ''' long Unicode text column, a 20-character user and a date.
    ''' </summary>
    Private Sub MakeLog_MLO002()
        ' An exception here or in any method below skips the rest of the assignments and is
        ' dropped in the empty Catch, so tempComp keeps only what was set before it.
        Try
            ' An upper bound of 5 gives six columns, indices 0 to 5, and every one is filled
            ' below; a new column needs both a larger bound and its own assignments.
            ReDim tempComp.Fields(5)
            ReDim tempComp.Indexes(0)
            ' The index's column array is sized only after Indexes itself, because ReDim Indexes
            ' creates fresh elements and would drop a column array sized before it.
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "Log_MLO002"

            tempComp.Fields(0).Name = "OrderNr"
            tempComp.Fields(0).Type = adInteger

            tempComp.Fields(1).Name = "StatusFrom"
            tempComp.Fields(1).Type = adInteger

            tempComp.Fields(2).Name = "StatusTo"
            tempComp.Fields(2).Type = adInteger

            tempComp.Fields(3).Name = "Remarks"
            tempComp.Fields(3).Type = adLongVarWChar

            tempComp.Fields(4).Name = "User"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 20

            tempComp.Fields(5).Name = "DateDone"
            tempComp.Fields(5).Type = adDate

            ' PrimaryKey is never assigned for OrdKey, so it stays at whatever a newly created
            ' index element holds, unlike the keyed layouts further down.
            tempComp.Indexes(0).Name = "OrdKey"
            tempComp.Indexes(0).Fields(0).Name = "OrderNr"

            ' SetDefault is True here and in MakePacking; every other method that assigns it sets
            ' False.
            tempComp.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lays out MLONAKA: nine columns, indices 0 to 8, with an auto-increment Nr as the
    ''' single-column primary key.
    ''' </summary>
    Private Sub MakeMLONAKA()
        Try
            ReDim tempComp.Fields(8)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "MLONAKA"

            tempComp.Fields(0).Name = "Nr"
            tempComp.Fields(0).Type = adInteger
            ' Nr is the only column of the PrimaryKey index below, so the auto-increment value
            ' alone identifies a row.
            tempComp.Fields(0).AuotoInc = True

            tempComp.Fields(1).Name = "Ordnum"
            tempComp.Fields(1).Type = adInteger

            ' Type is a fixed two-character code, the same width as Type in MLONAKAT and MLONAKAM.
            tempComp.Fields(2).Name = "Type"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 2

            tempComp.Fields(3).Name = "VoucherNr"
            tempComp.Fields(3).Type = adInteger

            tempComp.Fields(4).Name = "VoucherDate"
            tempComp.Fields(4).Type = adDate

            tempComp.Fields(5).Name = "Text"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 200

            ' Amount, Exrate and Total are stored as separate doubles; nothing in this layout ties
            ' Total to the other two.
            tempComp.Fields(6).Name = "Amount"
            tempComp.Fields(6).Type = adDouble

            tempComp.Fields(7).Name = "Exrate"
            tempComp.Fields(7).Type = adDouble

            tempComp.Fields(8).Name = "Total"
            tempComp.Fields(8).Type = adDouble

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            ' Marking the index as PrimaryKey is what separates it from a plain lookup index; the
            ' column list alone does not.
            tempComp.Indexes(0).PrimaryKey = True

            ' SetDefault is set to False explicitly, because tempComp is shared and could still
            ' hold True from MakeLog_MLO002 or MakePacking.
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lays out MLONAKAT, four columns with a two-character Type, an integer customer number and
    ''' two 100-character text columns.
    ''' </summary>
    Private Sub MakeMLONAKAT()
        Try
            ' Four columns, indices 0 to 3, and no index.
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(-1)

            ' SetDefault is never assigned in this method, so it keeps whatever value the layout
            ' built before it left in tempComp.
            tempComp.Name = "MLONAKAT"

            tempComp.Fields(0).Name = "Type"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2

            tempComp.Fields(1).Name = "Cusnum"
            tempComp.Fields(1).Type = adInteger

            tempComp.Fields(2).Name = "Cusname"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 100

            tempComp.Fields(3).Name = "Cusaddress"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 100
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out MLONAKAM: eight columns, indices 0 to 7, built like MLONAKA with an auto-increment
    ''' Nr key, an integer Ordnum and a two-character Type.
    ''' </summary>
    Private Sub MakeMLONAKAM()
        Try
            ReDim tempComp.Fields(7)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "MLONAKAM"

            tempComp.Fields(0).Name = "Nr"
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(0).AuotoInc = True

            tempComp.Fields(1).Name = "Ordnum"
            tempComp.Fields(1).Type = adInteger

            tempComp.Fields(2).Name = "Type"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 2

            ' Mon, Ans and Stun are three doubles stored next to Total; the layout only declares
            ' them and computes nothing from them.
            tempComp.Fields(3).Name = "Mon"
            tempComp.Fields(3).Type = adDouble

            tempComp.Fields(4).Name = "Ans"
            tempComp.Fields(4).Type = adDouble

            tempComp.Fields(5).Name = "Stun"
            tempComp.Fields(5).Type = adDouble

            tempComp.Fields(6).Name = "Bem"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 200

            tempComp.Fields(7).Name = "Total"
            tempComp.Fields(7).Type = adDouble

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out MLONAKAW_H: five columns, indices 0 to 4, with an auto-increment Nr key, an integer
    ''' Ordnum, two dates and a 30-character text.
    ''' </summary>
    Private Sub MakeMLONAKAW_H()
        Try
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "MLONAKAW_H"

            tempComp.Fields(0).Name = "Nr"
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(0).AuotoInc = True

            tempComp.Fields(1).Name = "Ordnum"
            tempComp.Fields(1).Type = adInteger

            ' Nach and Aus are separate date columns, and no index covers either one, so lookups
            ' on them have no index to use.
            tempComp.Fields(2).Name = "Nach"
            tempComp.Fields(2).Type = adDate

            tempComp.Fields(3).Name = "Aus"
            tempComp.Fields(3).Type = adDate

            tempComp.Fields(4).Name = "Ers"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 30

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out MLONAKAW_D: eighteen columns, indices 0 to 17, keyed by an auto-increment Nr.
    ''' </summary>
    Private Sub MakeMLONAKAW_D()
        Try
            ReDim tempComp.Fields(17)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "MLONAKAW_D"

            tempComp.Fields(0).Name = "Nr"
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(0).AuotoInc = True

            ' Naka_H is a plain integer column; this layout puts no index on it.
            tempComp.Fields(1).Name = "Naka_H"
            tempComp.Fields(1).Type = adInteger

            tempComp.Fields(2).Name = "Date"
            tempComp.Fields(2).Type = adDate

            tempComp.Fields(3).Name = "Vis"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 30

            ' Fourteen doubles follow in three groups: Mat_ with suffixes S, W, K, T, then Die_
            ' and Weg_ with M, A, S, K, T each, so 4 + 5 + 5 = 14 and, with Nr, Naka_H, Date and
            ' Vis, 18 columns.
            tempComp.Fields(4).Name = "Mat_S"
            tempComp.Fields(4).Type = adDouble

            tempComp.Fields(5).Name = "Mat_W"
            tempComp.Fields(5).Type = adDouble

            tempComp.Fields(6).Name = "Mat_K"
            tempComp.Fields(6).Type = adDouble

            tempComp.Fields(7).Name = "Mat_T"
            tempComp.Fields(7).Type = adDouble

            tempComp.Fields(8).Name = "Die_M"
            tempComp.Fields(8).Type = adDouble

            tempComp.Fields(9).Name = "Die_A"
            tempComp.Fields(9).Type = adDouble

            tempComp.Fields(10).Name = "Die_S"
            tempComp.Fields(10).Type = adDouble

            tempComp.Fields(11).Name = "Die_K"
            tempComp.Fields(11).Type = adDouble

            tempComp.Fields(12).Name = "Die_T"
            tempComp.Fields(12).Type = adDouble

            tempComp.Fields(13).Name = "Weg_M"
            tempComp.Fields(13).Type = adDouble

            tempComp.Fields(14).Name = "Weg_A"
            tempComp.Fields(14).Type = adDouble

            tempComp.Fields(15).Name = "Weg_S"
            tempComp.Fields(15).Type = adDouble

            tempComp.Fields(16).Name = "Weg_K"
            tempComp.Fields(16).Type = adDouble

            tempComp.Fields(17).Name = "Weg_T"
            tempComp.Fields(17).Type = adDouble

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            ' With no BitDefault entries set here, boolean defaults play no part in this layout;
            ' it has no boolean columns.
            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out MLOTempWebAddress, one row per order and address type, with names, phone, street,
    ''' postcode, city, company, e-mail and country stored as text.
    ''' </summary>
    Private Sub MakeMLOTempWebAddress()
        Try
            ' Seventeen columns, indices 0 to 16. Like MLONAKAT, this layout has no index.
            ReDim tempComp.Fields(16)
            ReDim tempComp.Indexes(-1)

            tempComp.Name = "MLOTempWebAddress"

            ' OrderNr is an ordinary integer here; with no index, several rows may share one order
            ' number.
            tempComp.Fields(0).Name = "OrderNr"
            tempComp.Fields(0).Type = adInteger

            tempComp.Fields(1).Name = "AddressType"
            ' AddressType is capped at 10 characters, while most other text columns in this layout
            ' allow 255.
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 10

            tempComp.Fields(2).Name = "lastname"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 255

            tempComp.Fields(3).Name = "firstname"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 255

            tempComp.Fields(4).Name = "telephone"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 255

            tempComp.Fields(5).Name = "street_additional"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 255

            tempComp.Fields(6).Name = "street"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 255

            tempComp.Fields(7).Name = "postcode"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 255

            tempComp.Fields(8).Name = "fax"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 255

            tempComp.Fields(9).Name = "city"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 255

            tempComp.Fields(10).Name = "company"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 255

            tempComp.Fields(11).Name = "entity_id"
            tempComp.Fields(11).Type = adInteger

            tempComp.Fields(12).Name = "customer_gender"
            tempComp.Fields(12).Type = adInteger

            tempComp.Fields(13).Name = "email"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 255

            ' newsletter is the only boolean column in this layout, and it is not entered in
            ' BitDefault.
            tempComp.Fields(14).Name = "newsletter"
            tempComp.Fields(14).Type = adBoolean

            tempComp.Fields(15).Name = "customer_entity_id"
            tempComp.Fields(15).Type = adInteger

            tempComp.Fields(16).Name = "country_id"
            tempComp.Fields(16).Type = adWChar
            tempComp.Fields(16).Len = 255

            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Lays out Packing: ten columns, indices 0 to 9, and four indexes, two boolean columns
    ''' registered in BitDefault.
    ''' </summary>
    Private Sub MakePacking()
        Try
            ReDim tempComp.Fields(9)
            ' Four indexes, upper bound 3; only DateKey, index 1, gets two column slots (upper
            ' bound 1), the rest one each.
            ReDim tempComp.Indexes(3)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(1)
            ReDim tempComp.Indexes(2).Fields(0)
            ReDim tempComp.Indexes(3).Fields(0)

            tempComp.Name = "Packing"

            tempComp.Fields(0).Name = "bLastInv"
            tempComp.Fields(0).Type = adBoolean
            ' ReDim Preserve to upper bound 0 keeps element 0 of any BitDefault array left by an
            ' earlier layout and drops the rest, or creates the array if none exists; the slot is
            ' then overwritten.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "bLastInv"

            tempComp.Fields(1).Name = "bSelected"
            tempComp.Fields(1).Type = adBoolean
            ' Growing to upper bound 1 keeps bLastInv in slot 0 and adds slot 1 for bSelected, so
            ' BitDefault ends with exactly these two names.
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "bSelected"

            tempComp.Fields(2).Name = "Date"
            tempComp.Fields(2).Type = adDate

            ' Column names here contain spaces, so any SQL built from this layout has to bracket
            ' them, as the booking SQL further down does with its names.
            tempComp.Fields(3).Name = "Date Entered"
            tempComp.Fields(3).Type = adDate

            tempComp.Fields(4).Name = "Date Updated"
            tempComp.Fields(4).Type = adDate

            tempComp.Fields(5).Name = "Entered By"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 10

            tempComp.Fields(6).Name = "Invoice"
            tempComp.Fields(6).Type = adInteger

            tempComp.Fields(7).Name = "Nr"
            tempComp.Fields(7).Type = adInteger

            tempComp.Fields(8).Name = "Order"
            tempComp.Fields(8).Type = adInteger

            tempComp.Fields(9).Name = "Updated By"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            ' DateKey sorts first by Date and then by Nr, so rows with the same date still have a
            ' fixed order.
            tempComp.Indexes(1).Name = "DateKey"
            tempComp.Indexes(1).Fields(0).Name = "Date"
            tempComp.Indexes(1).Fields(1).Name = "Nr"

            ' InvoiceKey and OrderKey are single-column lookup indexes, and neither sets
            ' PrimaryKey.
            tempComp.Indexes(2).Name = "InvoiceKey"
            tempComp.Indexes(2).Fields(0).Name = "Invoice"

            tempComp.Indexes(3).Name = "OrderKey"
            tempComp.Indexes(3).Fields(0).Name = "Order"

            tempComp.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lays out Packing Details: nine columns, indices 0 to 8, and two indexes of two columns each.
    ''' </summary>
    Private Sub MakePackingDetails()
        Try
            ReDim tempComp.Fields(8)
            ReDim tempComp.Indexes(1)
            ' Both index column arrays get upper bound 1, two slots each, to match the composite
            ' keys named below.
            ReDim tempComp.Indexes(0).Fields(1)
            ReDim tempComp.Indexes(1).Fields(1)

            tempComp.Name = "Packing Details"

            tempComp.Fields(0).Name = "Date Entered"
            tempComp.Fields(0).Type = adDate

            tempComp.Fields(1).Name = "Date Updated"
            tempComp.Fields(1).Type = adDate

            tempComp.Fields(2).Name = "Packing"
            tempComp.Fields(2).Type = adInteger

            tempComp.Fields(3).Name = "Entered By"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10

            tempComp.Fields(4).Name = "Key"
            tempComp.Fields(4).Type = adInteger
            ' Key auto-increments, yet the primary key pairs it with Packing, so a row is found by
            ' the packing number together with its Key.
            tempComp.Fields(4).AuotoInc = True

            tempComp.Fields(5).Name = "Order"
            tempComp.Fields(5).Type = adInteger

            tempComp.Fields(6).Name = "Order Key"
            tempComp.Fields(6).Type = adInteger

            tempComp.Fields(7).Name = "Quantity"
            tempComp.Fields(7).Type = adDouble

            tempComp.Fields(8).Name = "Updated By"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10

            ' The composite key lists Packing before Key, so rows of one packing are grouped
            ' together in key order.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Packing"
            tempComp.Indexes(0).Fields(1).Name = "Key"
            tempComp.Indexes(0).PrimaryKey = True

            ' OrderKey pairs Order with Order Key for lookups by order line; it is not marked as a
            ' primary key.
            tempComp.Indexes(1).Name = "OrderKey"
            tempComp.Indexes(1).Fields(0).Name = "Order"
            tempComp.Indexes(1).Fields(1).Name = "Order Key"

            tempComp.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Lays out MLD005_WBooking: 62 columns (indices 0 to 61), seven indexes and eight BitDefault
    ''' entries, then on database type 1 adds column defaults and a lookup procedure with SQL.
    ''' </summary>
    Private Sub MakeMLD005_WBooking()
        Try
            ReDim tempComp.Fields(61)
            ReDim tempComp.Indexes(6)
            ' The primary key gets four column slots, indexes 2 to 4 two each, and indexes 1, 5
            ' and 6 one each, matching the names assigned further down.
            ReDim tempComp.Indexes(0).Fields(3)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(1)
            ReDim tempComp.Indexes(3).Fields(1)
            ReDim tempComp.Indexes(4).Fields(1)
            ReDim tempComp.Indexes(5).Fields(0)
            ReDim tempComp.Indexes(6).Fields(0)
            ' A plain ReDim, unlike the ReDim Preserve in MakePacking, discards any earlier
            ' BitDefault contents and leaves exactly eight slots, upper bound 7.
            ReDim tempComp.BitDefault(7)

            tempComp.Name = "MLD005_WBooking"

            tempComp.Fields(0).Name = "DebTranNr1"
            tempComp.Fields(0).Type = adInteger

            tempComp.Fields(1).Name = "Debcusnum"
            tempComp.Fields(1).Type = adInteger

            tempComp.Fields(2).Name = "Debvoucher"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10

            tempComp.Fields(3).Name = "Debvouchint"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10

            tempComp.Fields(4).Name = "Debvouchseq"
            tempComp.Fields(4).Type = adInteger

            tempComp.Fields(5).Name = "Debentrydate"
            tempComp.Fields(5).Type = adDate

            tempComp.Fields(6).Name = "Debvoudate"
            tempComp.Fields(6).Type = adDate

            tempComp.Fields(7).Name = "Debduedate"
            tempComp.Fields(7).Type = adDate

            tempComp.Fields(8).Name = "Debacctnum1"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10

            tempComp.Fields(9).Name = "Debacctnum2"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10

            tempComp.Fields(10).Name = "Debacctnum3"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 10

            tempComp.Fields(11).Name = "Debacctnum4"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 10

            tempComp.Fields(12).Name = "Debtext"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 50

            tempComp.Fields(13).Name = "Debamount"
            tempComp.Fields(13).Type = adDouble

            tempComp.Fields(14).Name = "Debvatamount"
            tempComp.Fields(14).Type = adDouble

            tempComp.Fields(15).Name = "Debotheramount"
            tempComp.Fields(15).Type = adDouble

            tempComp.Fields(16).Name = "Debvatcat"
            tempComp.Fields(16).Type = adWChar
            tempComp.Fields(16).Len = 4

            tempComp.Fields(17).Name = "Debvatseq"
            tempComp.Fields(17).Type = adInteger

            tempComp.Fields(18).Name = "Debotherseq"
            tempComp.Fields(18).Type = adInteger

            tempComp.Fields(19).Name = "Debtype"
            tempComp.Fields(19).Type = adWChar
            tempComp.Fields(19).Len = 1

            tempComp.Fields(20).Name = "Debopcode"
            tempComp.Fields(20).Type = adWChar
            tempComp.Fields(20).Len = 10

            tempComp.Fields(21).Name = "Debbookcode"
            tempComp.Fields(21).Type = adBoolean
            ' BitDefault slots follow the order in which boolean columns appear, not their column
            ' index: slot 0 is column 21 and the rest go to columns 23, 30, 34, 38, 54, 58 and 61.
            tempComp.BitDefault(0) = "Debbookcode"

            tempComp.Fields(22).Name = "Debcondcode"
            tempComp.Fields(22).Type = adWChar
            tempComp.Fields(22).Len = 4

            tempComp.Fields(23).Name = "Debsplitflag"
            tempComp.Fields(23).Type = adBoolean
            tempComp.BitDefault(1) = "Debsplitflag"

            tempComp.Fields(24).Name = "Debcurrency"
            tempComp.Fields(24).Type = adWChar
            tempComp.Fields(24).Len = 3

            tempComp.Fields(25).Name = "Debcurrency1"
            tempComp.Fields(25).Type = adWChar
            tempComp.Fields(25).Len = 3

            tempComp.Fields(26).Name = "Debamount1"
            tempComp.Fields(26).Type = adDouble

            tempComp.Fields(27).Name = "Debvatamount1"
            tempComp.Fields(27).Type = adDouble

            tempComp.Fields(28).Name = "Debotheramount1"
            tempComp.Fields(28).Type = adDouble

            tempComp.Fields(29).Name = "Debgoods1"
            tempComp.Fields(29).Type = adDouble

            tempComp.Fields(30).Name = "Debvatinclu"
            tempComp.Fields(30).Type = adBoolean
            tempComp.BitDefault(2) = "Debvatinclu"

            tempComp.Fields(31).Name = "Debvatp"
            tempComp.Fields(31).Type = adDouble

            tempComp.Fields(32).Name = "Debgoods"
            tempComp.Fields(32).Type = adDouble

            tempComp.Fields(33).Name = "Debexchrate"
            tempComp.Fields(33).Type = adDouble

            tempComp.Fields(34).Name = "Debexchfixed"
            tempComp.Fields(34).Type = adBoolean
            tempComp.BitDefault(3) = "Debexchfixed"

            ' Debremindlevel and Debremindprinted are small integers, the only adSmallInt columns
            ' in these layouts.
            tempComp.Fields(35).Name = "Debremindlevel"
            tempComp.Fields(35).Type = adSmallInt

            tempComp.Fields(36).Name = "Debremindprinted"
            tempComp.Fields(36).Type = adSmallInt

            tempComp.Fields(37).Name = "DebTranNr"
            tempComp.Fields(37).Type = adInteger

            tempComp.Fields(38).Name = "Debpartial"
            tempComp.Fields(38).Type = adBoolean
            tempComp.BitDefault(4) = "Debpartial"

            tempComp.Fields(39).Name = "Debpartialamount"
            tempComp.Fields(39).Type = adDouble

            tempComp.Fields(40).Name = "DebTranNr2"
            tempComp.Fields(40).Type = adInteger

            ' The four audit columns (dates and 10-character user names) share their names and
            ' widths with the Packing layouts.
            tempComp.Fields(41).Name = "Date Entered"
            tempComp.Fields(41).Type = adDate

            tempComp.Fields(42).Name = "Entered By"
            tempComp.Fields(42).Type = adWChar
            tempComp.Fields(42).Len = 10

            tempComp.Fields(43).Name = "Date Updated"
            tempComp.Fields(43).Type = adDate

            tempComp.Fields(44).Name = "Updated By"
            tempComp.Fields(44).Type = adWChar
            tempComp.Fields(44).Len = 10

            ' Four pairs of 10-character columns follow, DebCC1/DebCO1 up to DebCC4/DebCO4, filled
            ' by position as indices 45 to 52.
            tempComp.Fields(45).Name = "DebCC1"
            tempComp.Fields(45).Type = adWChar
            tempComp.Fields(45).Len = 10

            tempComp.Fields(46).Name = "DebCO1"
            tempComp.Fields(46).Type = adWChar
            tempComp.Fields(46).Len = 10

            tempComp.Fields(47).Name = "DebCC2"
            tempComp.Fields(47).Type = adWChar
            tempComp.Fields(47).Len = 10

            tempComp.Fields(48).Name = "DebCO2"
            tempComp.Fields(48).Type = adWChar
            tempComp.Fields(48).Len = 10

            tempComp.Fields(49).Name = "DebCC3"
            tempComp.Fields(49).Type = adWChar
            tempComp.Fields(49).Len = 10

            tempComp.Fields(50).Name = "DebCO3"
            tempComp.Fields(50).Type = adWChar
            tempComp.Fields(50).Len = 10

            tempComp.Fields(51).Name = "DebCC4"
            tempComp.Fields(51).Type = adWChar
            tempComp.Fields(51).Len = 10

            tempComp.Fields(52).Name = "DebCO4"
            tempComp.Fields(52).Type = adWChar
            tempComp.Fields(52).Len = 10

            tempComp.Fields(53).Name = "Debwizard"
            tempComp.Fields(53).Type = adInteger


            tempComp.Fields(54).Name = "DebspecialVAT"
            tempComp.Fields(54).Type = adBoolean
            tempComp.BitDefault(5) = "DebspecialVAT"

            tempComp.Fields(55).Name = "LeasingNr"
            tempComp.Fields(55).Type = adWChar
            tempComp.Fields(55).Len = 50

            tempComp.Fields(56).Name = "MIZZAR"
            tempComp.Fields(56).Type = adWChar
            tempComp.Fields(56).Len = 10

            tempComp.Fields(57).Name = "DebNoRemind"
            tempComp.Fields(57).Type = adInteger

            tempComp.Fields(58).Name = "DebsplitCCCO"
            tempComp.Fields(58).Type = adBoolean
            tempComp.BitDefault(6) = "DebsplitCCCO"

            tempComp.Fields(59).Name = "Debbranch"
            tempComp.Fields(59).Type = adInteger

            tempComp.Fields(60).Name = "DebRentalNr"
            tempComp.Fields(60).Type = adWChar
            tempComp.Fields(60).Len = 50

            tempComp.Fields(61).Name = "DebNoRound"
            tempComp.Fields(61).Type = adBoolean
            tempComp.BitDefault(7) = "DebNoRound"

            ' The primary key is made of DebTranNr1, Debcusnum, Debvoucher and Debvouchseq in that
            ' order; Debvouchint, column 3, is not part of it.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "DebTranNr1"
            tempComp.Indexes(0).Fields(1).Name = "Debcusnum"
            tempComp.Indexes(0).Fields(2).Name = "Debvoucher"
            tempComp.Indexes(0).Fields(3).Name = "Debvouchseq"
            tempComp.Indexes(0).PrimaryKey = True

            ' The secondary indexes set PrimaryKey to False explicitly instead of relying on the
            ' default of a new index element.
            tempComp.Indexes(1).Name = "DebcusnumKey"
            tempComp.Indexes(1).Fields(0).Name = "Debcusnum"
            tempComp.Indexes(1).PrimaryKey = False

            ' DebvoudateKey orders by voucher date and then voucher, while DebcusdateKey below
            ' orders by customer and then date, for per-customer date ranges.
            tempComp.Indexes(2).Name = "DebvoudateKey"
            tempComp.Indexes(2).Fields(0).Name = "Debvoudate"
            tempComp.Indexes(2).Fields(1).Name = "Debvoucher"
            tempComp.Indexes(2).PrimaryKey = False

            tempComp.Indexes(3).Name = "DebtypevoucherKey"
            tempComp.Indexes(3).Fields(0).Name = "Debtype"
            tempComp.Indexes(3).Fields(1).Name = "Debvoucher"
            tempComp.Indexes(3).PrimaryKey = False


            tempComp.Indexes(4).Name = "DebcusdateKey"
            tempComp.Indexes(4).Fields(0).Name = "Debcusnum"
            tempComp.Indexes(4).Fields(1).Name = "Debvoudate"
            tempComp.Indexes(4).PrimaryKey = False

            tempComp.Indexes(5).Name = "DebvoucherKey"
            tempComp.Indexes(5).Fields(0).Name = "Debvoucher"
            tempComp.Indexes(5).PrimaryKey = False

            tempComp.Indexes(6).Name = "DebTranNr1Key"
            tempComp.Indexes(6).Fields(0).Name = "DebTranNr1"
            tempComp.Indexes(6).PrimaryKey = False

            ' SetDefault is False here, so among the boolean defaults only the BitDefault list
            ' and, on database type 1, the SQL constraints below apply.
            tempComp.SetDefault = False

            ' The SQL runs only when g_nDatabaseType equals 1 and the Err object holds no error
            ' number; And evaluates both sides.
            If g_nDatabaseType = 1 And Err.Number = 0 Then
                Dim sString As String

                ' Builds one Transact-SQL ALTER TABLE statement with six comma-separated DEFAULT
                ' (0) constraints; the last item has no trailing comma, so adding a column means
                ' adding a comma to the item before it.
                sString = "ALTER TABLE [tempComp] WITH NOCHECK ADD "
                sString = sString & "CONSTRAINT [DF_tempComp_Debbookcode] DEFAULT (0) FOR [Debbookcode], "
                sString = sString & "CONSTRAINT [DF_tempComp_Debsplitflag] DEFAULT (0) FOR [Debsplitflag], "
                sString = sString & "CONSTRAINT [DF_tempComp_Debvatinclu] DEFAULT (0) FOR [Debvatinclu], "
                sString = sString & "CONSTRAINT [DF_tempComp_Debexchfixed] DEFAULT (0) FOR [Debexchfixed], "
                sString = sString & "CONSTRAINT [DF_tempComp_Debpartial] DEFAULT (0) FOR [Debpartial], "
                sString = sString & "CONSTRAINT [DF_tempComp_DebspecialVAT] DEFAULT (0) FOR [DebspecialVAT]"

                ' Err.Number is cleared before each ExecuteSQL, so no error number from earlier
                ' code carries into the call.
                Err.Number = 0
                BLLDF.ExecuteSQL(2, sString)

                ' The procedure takes four parameters in primary-key order (transaction, customer,
                ' voucher, sequence) and returns every column of rows matching all four.
                sString = "Create Procedure dbo.inn_AR_tempCompPrimaryKey (@TranNr int, @Cusnum int, @Voucher varchar(50), @Vouchseq int) AS "
                sString = sString & "Select * FROM [tempComp] WHERE (([tempComp].[DebTranNr1]=@TranNr) AND ([tempComp].[Debcusnum]=@Cusnum) AND "
                sString = sString & "([tempComp].[Debvoucher]=@Voucher) AND ([tempComp].[Debvouchseq]=@Vouchseq))"

                ' Nothing checks the result of the ALTER TABLE, so the procedure statement is sent
                ' whether or not the first one succeeded.
                Err.Number = 0
                BLLDF.ExecuteSQL(2, sString)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
