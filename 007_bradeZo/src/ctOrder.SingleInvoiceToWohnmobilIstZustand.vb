' Builds in-memory table definitions for the order module, one table per Make routine, all written
' into the shared tempComp structure. Each routine sets the table name, then its columns (name, a
' type constant such as adWChar or adBoolean, and a length), the names of its boolean columns in
' BitDefault, its indexes and a SetDefault flag. Each routine resizes Fields and Indexes without
' Preserve, so it overwrites whatever the previous routine left there, and the caller has to use
' tempComp before running the next builder. BitDefault grows one slot at a time with ReDim
' Preserve, and each routine that has boolean columns starts again at slot 0. Any exception inside
' a routine is swallowed and the routine just returns, which can leave tempComp only partly
' filled.
Imports melraNo

Partial Public Class ctOrder

    ''' <summary>
    ''' Describes the Single Invoice table: 48 columns (Fields sized 0 to 47), eight of them
    ''' boolean, and three indexes. Columns 0 to 45 are in alphabetical order, and footer and BookOK
    ''' are appended at 46 and 47. A column added at the end needs the Fields bound raised to match.
    ''' </summary>
    Private Sub MakeSingleInvoice()
        Try
            ' ReDim without Preserve discards column definitions left by an earlier builder. Bound
            ' 47 gives 48 slots. If a later line used an index above the bound, the out-of-range
            ' exception would end the routine through the Catch.
            ReDim tempComp.Fields(47)
            ReDim tempComp.Indexes(2)

            ' Each index's own Fields array must be sized before its column names are written.
            ' CustomerDateNumKey needs bound 2 for its three columns, and the other two indexes
            ' need bound 0 for one column each.
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(2)
            ReDim tempComp.Indexes(2).Fields(0)

            tempComp.Name = "Single Invoice"

            ' The four Account columns are fixed-width Unicode text of 10 characters, and the CC
            ' and CO groups below use the same width.
            tempComp.Fields(0).Name = "Account 1"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 10
            tempComp.Fields(1).Name = "Account 2"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 10
            tempComp.Fields(2).Name = "Account 3"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10
            tempComp.Fields(3).Name = "Account 4"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10
            tempComp.Fields(4).Name = "BESRPrinted"
            tempComp.Fields(4).Type = adBoolean
            ' Every boolean column's name is also added to BitDefault. ReDim Preserve with bound 0
            ' keeps or trims the array to one slot, so the list restarts with this routine's first
            ' boolean. Each later boolean takes the next bound (1, 2 and so on up to 7); skipping
            ' a number leaves an empty slot, and repeating one overwrites a name.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "BESRPrinted"
            ' Boolean columns carry Len 2, character columns their width in characters, and
            ' numeric and date columns 0.
            tempComp.Fields(4).Len = 2
            tempComp.Fields(5).Name = "Booked"
            tempComp.Fields(5).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Booked"
            tempComp.Fields(5).Len = 2
            tempComp.Fields(6).Name = "CC1"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 10
            tempComp.Fields(7).Name = "CC2"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 10
            tempComp.Fields(8).Name = "CC3"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10
            tempComp.Fields(9).Name = "CC4"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10
            tempComp.Fields(10).Name = "CO1"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 10
            tempComp.Fields(11).Name = "CO2"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 10
            tempComp.Fields(12).Name = "CO3"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 10
            tempComp.Fields(13).Name = "CO4"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 10
            tempComp.Fields(14).Name = "Condition"
            tempComp.Fields(14).Type = adWChar
            tempComp.Fields(14).Len = 2
            tempComp.Fields(15).Name = "Contact"
            tempComp.Fields(15).Type = adInteger
            tempComp.Fields(15).Len = 0
            tempComp.Fields(16).Name = "Customer"
            tempComp.Fields(16).Type = adInteger
            tempComp.Fields(16).Len = 0
            tempComp.Fields(17).Name = "Date"
            tempComp.Fields(17).Type = adDate
            tempComp.Fields(17).Len = 0
            tempComp.Fields(18).Name = "Date Entered"
            tempComp.Fields(18).Type = adDate
            tempComp.Fields(18).Len = 0
            tempComp.Fields(19).Name = "Date Updated"
            tempComp.Fields(19).Type = adDate
            tempComp.Fields(19).Len = 0
            tempComp.Fields(20).Name = "Deladnum"
            tempComp.Fields(20).Type = adInteger
            tempComp.Fields(20).Len = 0
            tempComp.Fields(21).Name = "Delcontact"
            tempComp.Fields(21).Type = adInteger
            tempComp.Fields(21).Len = 0
            tempComp.Fields(22).Name = "Deposit"
            tempComp.Fields(22).Type = adDouble
            tempComp.Fields(22).Len = 0
            tempComp.Fields(23).Name = "Entered By"
            tempComp.Fields(23).Type = adWChar
            tempComp.Fields(23).Len = 10
            tempComp.Fields(24).Name = "Item Total"
            tempComp.Fields(24).Type = adDouble
            tempComp.Fields(24).Len = 0
            tempComp.Fields(25).Name = "Nr"
            tempComp.Fields(25).Type = adInteger
            tempComp.Fields(25).Len = 0
            ' Nr is flagged auto-increment only when g_nDatabaseType is 0; for any other value it
            ' is declared as a plain integer column. The other builders here that mark Nr do so
            ' unconditionally.
            If g_nDatabaseType = 0 Then tempComp.Fields(25).AuotoInc = True

            tempComp.Fields(26).Name = "Printed"
            tempComp.Fields(26).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Printed"
            tempComp.Fields(26).Len = 2
            tempComp.Fields(27).Name = "Shipping"
            tempComp.Fields(27).Type = adDouble
            tempComp.Fields(27).Len = 0
            tempComp.Fields(28).Name = "Total"
            tempComp.Fields(28).Type = adDouble
            tempComp.Fields(28).Len = 0
            tempComp.Fields(29).Name = "Updated By"
            tempComp.Fields(29).Type = adWChar
            tempComp.Fields(29).Len = 10
            tempComp.Fields(30).Name = "Use Stocks"
            tempComp.Fields(30).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "Use Stocks"
            tempComp.Fields(30).Len = 2
            tempComp.Fields(31).Name = "VAT A 1"
            tempComp.Fields(31).Type = adDouble
            tempComp.Fields(31).Len = 0
            tempComp.Fields(32).Name = "VAT A 2"
            tempComp.Fields(32).Type = adDouble
            tempComp.Fields(32).Len = 0
            tempComp.Fields(33).Name = "VAT A 3"
            tempComp.Fields(33).Type = adDouble
            tempComp.Fields(33).Len = 0
            tempComp.Fields(34).Name = "VAT C 1"
            tempComp.Fields(34).Type = adWChar
            tempComp.Fields(34).Len = 4
            tempComp.Fields(35).Name = "VAT C 2"
            tempComp.Fields(35).Type = adWChar
            tempComp.Fields(35).Len = 4
            tempComp.Fields(36).Name = "VAT C 3"
            tempComp.Fields(36).Type = adWChar
            tempComp.Fields(36).Len = 4
            tempComp.Fields(37).Name = "VAT I 1"
            tempComp.Fields(37).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(4)
            tempComp.BitDefault(4) = "VAT I 1"
            tempComp.Fields(37).Len = 2
            tempComp.Fields(38).Name = "VAT I 2"
            tempComp.Fields(38).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(5)
            tempComp.BitDefault(5) = "VAT I 2"
            tempComp.Fields(38).Len = 2
            tempComp.Fields(39).Name = "VAT I 3"
            tempComp.Fields(39).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(6)
            tempComp.BitDefault(6) = "VAT I 3"
            tempComp.Fields(39).Len = 2
            tempComp.Fields(40).Name = "VAT P 1"
            tempComp.Fields(40).Type = adDouble
            tempComp.Fields(40).Len = 0
            tempComp.Fields(41).Name = "VAT P 2"
            tempComp.Fields(41).Type = adDouble
            tempComp.Fields(41).Len = 0
            tempComp.Fields(42).Name = "VAT P 3"
            tempComp.Fields(42).Type = adDouble
            tempComp.Fields(42).Len = 0
            tempComp.Fields(43).Name = "VAT S 1"
            tempComp.Fields(43).Type = adDouble
            tempComp.Fields(43).Len = 0
            tempComp.Fields(44).Name = "VAT S 2"
            tempComp.Fields(44).Type = adDouble
            tempComp.Fields(44).Len = 0
            tempComp.Fields(45).Name = "VAT S 3"
            tempComp.Fields(45).Type = adDouble
            tempComp.Fields(45).Len = 0

            'JIRA IN-5738
            tempComp.Fields(46).Name = "footer"
            ' footer is the only long Unicode text column in this table and is given no Len,
            ' unlike the fixed-width adWChar columns.
            tempComp.Fields(46).Type = adLongVarWChar

            tempComp.Fields(47).Name = "BookOK"
            tempComp.Fields(47).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(7)
            tempComp.BitDefault(7) = "BookOK"

            ' Index columns are named, not referenced by position in Fields, so renaming a column
            ' means changing its name in the index entries as well.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' CustomerDateNumKey lists Customer, Date and Nr in that order in its Fields slots 0
            ' to 2.
            tempComp.Indexes(1).Name = "CustomerDateNumKey"
            tempComp.Indexes(1).Fields(0).Name = "Customer"
            tempComp.Indexes(1).Fields(1).Name = "Date"
            tempComp.Indexes(1).Fields(2).Name = "Nr"
            tempComp.Indexes(2).Name = "CustomerKey"
            tempComp.Indexes(2).Fields(0).Name = "Customer"
            ' SetDefault is True in each builder here that fills BitDefault, and False in each one
            ' that has no boolean column.
            tempComp.SetDefault = True

        Catch excp As Exception
            ' Any exception, such as an index beyond a ReDim bound, is discarded. The routine
            ' returns with tempComp only partly set and gives the caller no signal.
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes the Single Invoice Details table: 41 columns (0 to 40) in alphabetical order, four
    ''' of them boolean, and two indexes. Its Single Invoice column is an integer whose name matches
    ''' the Single Invoice table, and SInvoiceKey indexes it.
    ''' </summary>
    Private Sub MakeSingleInvoiceDetails()
        Try
            ' Bounds 40 and 1 give 41 columns and two indexes, and each index below is sized for
            ' one column.
            ReDim tempComp.Fields(40)
            ReDim tempComp.Indexes(1)

            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            tempComp.Name = "Single Invoice Details"

            tempComp.Fields(0).Name = "Account 1"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 10
            tempComp.Fields(1).Name = "Account 2"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 10
            tempComp.Fields(2).Name = "Account 3"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10
            tempComp.Fields(3).Name = "Account 4"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10
            tempComp.Fields(4).Name = "CC1"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 10
            tempComp.Fields(5).Name = "CC2"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 10
            tempComp.Fields(6).Name = "CC3"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 10
            tempComp.Fields(7).Name = "CC4"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 10
            tempComp.Fields(8).Name = "CO1"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 10
            tempComp.Fields(9).Name = "CO2"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10
            tempComp.Fields(10).Name = "CO3"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 10
            tempComp.Fields(11).Name = "CO4"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 10
            tempComp.Fields(12).Name = "Date Entered"
            tempComp.Fields(12).Type = adDate
            tempComp.Fields(12).Len = 0
            tempComp.Fields(13).Name = "Date Updated"
            tempComp.Fields(13).Type = adDate
            tempComp.Fields(13).Len = 0
            tempComp.Fields(14).Name = "Delivery"
            tempComp.Fields(14).Type = adInteger
            tempComp.Fields(14).Len = 0
            tempComp.Fields(15).Name = "Delivery Date"
            tempComp.Fields(15).Type = adDate
            tempComp.Fields(15).Len = 0
            tempComp.Fields(16).Name = "Deposit"
            tempComp.Fields(16).Type = adDouble
            tempComp.Fields(16).Len = 0
            tempComp.Fields(17).Name = "Discount"
            tempComp.Fields(17).Type = adDouble
            tempComp.Fields(17).Len = 0
            tempComp.Fields(18).Name = "Entered By"
            tempComp.Fields(18).Type = adWChar
            tempComp.Fields(18).Len = 10
            tempComp.Fields(19).Name = "Item Total"
            tempComp.Fields(19).Type = adDouble
            tempComp.Fields(19).Len = 0
            tempComp.Fields(20).Name = "Nr"
            tempComp.Fields(20).Type = adInteger
            tempComp.Fields(20).Len = 0
            tempComp.Fields(20).AuotoInc = True
            tempComp.Fields(21).Name = "Order"
            tempComp.Fields(21).Type = adInteger
            tempComp.Fields(21).Len = 0
            tempComp.Fields(22).Name = "Shipping"
            tempComp.Fields(22).Type = adDouble
            tempComp.Fields(22).Len = 0
            tempComp.Fields(23).Name = "Single Invoice"
            tempComp.Fields(23).Type = adInteger
            tempComp.Fields(23).Len = 0
            tempComp.Fields(24).Name = "Updated By"
            tempComp.Fields(24).Type = adWChar
            tempComp.Fields(24).Len = 10
            tempComp.Fields(25).Name = "Use Stocks"
            tempComp.Fields(25).Type = adBoolean
            ' BitDefault restarts at slot 0 here. Names left beyond slot 0 by a previous builder
            ' are dropped and slot 0 is overwritten, so this table ends with four names in slots 0
            ' to 3.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Use Stocks"
            tempComp.Fields(25).Len = 2
            tempComp.Fields(26).Name = "VAT A 1"
            tempComp.Fields(26).Type = adDouble
            tempComp.Fields(26).Len = 0
            tempComp.Fields(27).Name = "VAT A 2"
            tempComp.Fields(27).Type = adDouble
            tempComp.Fields(27).Len = 0
            tempComp.Fields(28).Name = "VAT A 3"
            tempComp.Fields(28).Type = adDouble
            tempComp.Fields(28).Len = 0
            tempComp.Fields(29).Name = "VAT C 1"
            tempComp.Fields(29).Type = adWChar
            tempComp.Fields(29).Len = 4
            tempComp.Fields(30).Name = "VAT C 2"
            tempComp.Fields(30).Type = adWChar
            tempComp.Fields(30).Len = 4
            tempComp.Fields(31).Name = "VAT C 3"
            tempComp.Fields(31).Type = adWChar
            tempComp.Fields(31).Len = 4
            tempComp.Fields(32).Name = "VAT I 1"
            tempComp.Fields(32).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "VAT I 1"
            tempComp.Fields(32).Len = 2
            tempComp.Fields(33).Name = "VAT I 2"
            tempComp.Fields(33).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "VAT I 2"
            tempComp.Fields(33).Len = 2
            tempComp.Fields(34).Name = "VAT I 3"
            tempComp.Fields(34).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "VAT I 3"
            tempComp.Fields(34).Len = 2
            tempComp.Fields(35).Name = "VAT P 1"
            tempComp.Fields(35).Type = adDouble
            tempComp.Fields(35).Len = 0
            tempComp.Fields(36).Name = "VAT P 2"
            tempComp.Fields(36).Type = adDouble
            tempComp.Fields(36).Len = 0
            tempComp.Fields(37).Name = "VAT P 3"
            tempComp.Fields(37).Type = adDouble
            tempComp.Fields(37).Len = 0
            tempComp.Fields(38).Name = "VAT S 1"
            tempComp.Fields(38).Type = adDouble
            tempComp.Fields(38).Len = 0
            tempComp.Fields(39).Name = "VAT S 2"
            tempComp.Fields(39).Type = adDouble
            tempComp.Fields(39).Len = 0
            tempComp.Fields(40).Name = "VAT S 3"
            tempComp.Fields(40).Type = adDouble
            tempComp.Fields(40).Len = 0

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' SInvoiceKey is a single-column index on Single Invoice and is not flagged as
            ' primary.
            tempComp.Indexes(1).Name = "SInvoiceKey"
            tempComp.Indexes(1).Fields(0).Name = "Single Invoice"
            tempComp.SetDefault = True

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes the SplitSchedule table: ten columns (0 to 9), with Nr as an auto-increment
    ''' primary key and bOrderFlag as the only boolean, so BitDefault ends with one name. Schedule
    ''' and Schedule Should are both date columns.
    ''' </summary>
    Private Sub MakeSplitSchedule()
        Try
            ReDim tempComp.Fields(9)
            ReDim tempComp.Indexes(0)

            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "SplitSchedule"

            tempComp.Fields(0).Name = "Backlog"
            tempComp.Fields(0).Type = adDouble
            tempComp.Fields(0).Len = 0
            tempComp.Fields(1).Name = "bOrderFlag"
            tempComp.Fields(1).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "bOrderFlag"
            tempComp.Fields(1).Len = 2
            tempComp.Fields(2).Name = "Delivered"
            tempComp.Fields(2).Type = adDouble
            tempComp.Fields(2).Len = 0
            tempComp.Fields(3).Name = "Nr"
            tempComp.Fields(3).Type = adInteger
            tempComp.Fields(3).Len = 0
            tempComp.Fields(3).AuotoInc = True
            tempComp.Fields(4).Name = "OrdDQDateEntered"
            tempComp.Fields(4).Type = adDate
            tempComp.Fields(4).Len = 0
            tempComp.Fields(5).Name = "OrderKey"
            tempComp.Fields(5).Type = adInteger
            tempComp.Fields(5).Len = 0
            tempComp.Fields(6).Name = "OrderNr"
            tempComp.Fields(6).Type = adInteger
            tempComp.Fields(6).Len = 0
            tempComp.Fields(7).Name = "Quantity"
            tempComp.Fields(7).Type = adDouble
            tempComp.Fields(7).Len = 0
            tempComp.Fields(8).Name = "Schedule"
            tempComp.Fields(8).Type = adDate
            tempComp.Fields(8).Len = 0
            tempComp.Fields(9).Name = "Schedule Should"
            tempComp.Fields(9).Type = adDate
            tempComp.Fields(9).Len = 0

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = True

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes StandardText1: an Nr column and a long Unicode Text column, with Nr as the key. It
    ''' has no boolean column, so BitDefault is not resized here and SetDefault is False.
    ''' </summary>
    Private Sub MakeStandardText1()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)

            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "StandardText1"

            tempComp.Fields(0).Name = "Nr"
            ' Nr's type is given as the literal 2 rather than a named constant, and Nr is not
            ' marked auto-increment.
            tempComp.Fields(0).Type = 2
            tempComp.Fields(0).Len = 0
            tempComp.Fields(1).Name = "Text"
            'JIRA IN-5738
            tempComp.Fields(1).Type = adLongVarWChar
            tempComp.Fields(1).Len = 0

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes the Status table: a six-character Code, a 30-character Description, an
    ''' auto-increment Nr and a Reservation boolean, which is the one BitDefault name. PrimaryKey is
    ''' on Nr and SecondaryKey on Code.
    ''' </summary>
    Private Sub Makestatus()
        Try
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(1)

            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            tempComp.Name = "Status"

            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 6
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 30
            tempComp.Fields(2).Name = "Nr"
            tempComp.Fields(2).Type = adInteger
            tempComp.Fields(2).Len = 0
            tempComp.Fields(2).AuotoInc = True
            tempComp.Fields(3).Name = "Reservation"
            tempComp.Fields(3).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Reservation"
            tempComp.Fields(3).Len = 2

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.Indexes(1).Name = "SecondaryKey"
            tempComp.Indexes(1).Fields(0).Name = "Code"
            tempComp.SetDefault = True

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes the Units table: three 20-character descriptions, a five-character Formula and an
    ''' auto-increment Nr. Unlike the other builders, Description1Key sits in Indexes(0) and the
    ''' primary key in Indexes(1), so the primary key is not the first index here.
    ''' </summary>
    Private Sub MakeUnits()
        Try
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(1)

            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            tempComp.Name = "Units"

            tempComp.Fields(0).Name = "Description1"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 20
            tempComp.Fields(1).Name = "Description2"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 20
            tempComp.Fields(2).Name = "Description3"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 20
            tempComp.Fields(3).Name = "Formula"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 5
            ' Nr gets no Len here, while the Nr columns of the other builders set Len to 0.
            tempComp.Fields(4).Name = "Nr"
            tempComp.Fields(4).Type = adInteger
            tempComp.Fields(4).AuotoInc = True

            tempComp.Indexes(0).Name = "Description1Key"
            tempComp.Indexes(0).Fields(0).Name = "Description1"
            tempComp.Indexes(1).Name = "PrimaryKey"
            tempComp.Indexes(1).Fields(0).Name = "Nr"
            tempComp.Indexes(1).PrimaryKey = True
            tempComp.SetDefault = False

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes Wickart: a 30-character Name and an Nr typed with the literal 2, as in
    ''' StandardText1. Nr is the key, it is not auto-increment, and the table has no boolean column.
    ''' </summary>
    Private Sub MakeWickart()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)

            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "Wickart"

            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 30
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 2
            tempComp.Fields(1).Len = 0

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False

        Catch excp As Exception
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Describes the Wohnmobil Ist Zustand table: twelve columns (0 to 11), made up of seven
    ''' 50-character text columns and five integer columns including the auto-increment Nr and
    ''' ObjectNr. PrimaryKey is on Nr and ObjectKey on ObjectNr.
    ''' </summary>
    Private Sub MakeWohnmobilIstZustand()
        Try
            ReDim tempComp.Fields(11)
            ReDim tempComp.Indexes(1)

            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            tempComp.Name = "Wohnmobil Ist Zustand"

            tempComp.Fields(0).Name = "Besonderes"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Dachaufbaulaenge"
            tempComp.Fields(1).Type = adInteger
            tempComp.Fields(1).Len = 0
            tempComp.Fields(2).Name = "Dachlaenge"
            tempComp.Fields(2).Type = adInteger
            tempComp.Fields(2).Len = 0
            tempComp.Fields(3).Name = "Form"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 50
            tempComp.Fields(4).Name = "Marke"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 50
            tempComp.Fields(5).Name = "Nr"
            tempComp.Fields(5).Type = adInteger
            tempComp.Fields(5).Len = 0
            tempComp.Fields(5).AuotoInc = True
            tempComp.Fields(6).Name = "ObjectNr"
            tempComp.Fields(6).Type = adInteger
            tempComp.Fields(6).Len = 0
            tempComp.Fields(7).Name = "Schutzdachgroesse"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 50
            tempComp.Fields(8).Name = "Textfield1"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 50
            tempComp.Fields(9).Name = "Textfield2"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 50
            tempComp.Fields(10).Name = "Typ"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 50
            tempComp.Fields(11).Name = "Zuschlag"
            tempComp.Fields(11).Type = adInteger
            tempComp.Fields(11).Len = 0

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' ObjectKey indexes ObjectNr alone and is not flagged as primary, so Nr remains the
            ' only primary key column.
            tempComp.Indexes(1).Name = "ObjectKey"
            tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
            ' There is no boolean column, so BitDefault is not resized here and SetDefault stays
            ' False.
            tempComp.SetDefault = False

        Catch excp As Exception
            Return
        End Try

    End Sub

End Class
