' Fills in-memory descriptions of twelve database tables, each held in a field of ctStocks. Each
' description has a table name and an ordered array of fields, each with a numeric type code, a
' Len for type 130 fields and an AuotoInc flag. It also has an array of named indexes listing
' their key fields and, for tables with type 11 fields, a BitDefault list of those field names.
' Each Make method fills one description and touches no other, so they can run in any order. Every
' method sizes its arrays with ReDim first and then writes slots by position, so an added field or
' index needs a larger bound first. Any exception is caught and dropped inside the method, which
' leaves that description partly filled with no signal to the caller.
Imports melraNo

Partial Public Class ctStocks

    ''' <summary>
    ''' The methods below write these same values as bare literals (130, 11, 203), so editing a
    ''' constant here changes no table definition.
    ''' </summary>
    Private Const adWChar As Integer = 130
    Private Const adBoolean As Integer = 11
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Builds Units: three 20-character descriptions, 5-character Formula and XMLISOCode, type 5
    ''' PackQty, 50-character PackDesc and an auto-incremented Nr. ReDim without Preserve starts
    ''' fresh arrays, so a second call rebuilds the same definition instead of adding to it.
    ''' </summary>
    Private Sub MakeUnits()
        Try

            ' Bounds are upper indices, so Fields(7) gives eight slots, 0 to 7, one per field set
            ' below; Indexes(1) gives two indexes, and each gets a one-slot Fields array from the
            ' next two lines.
            ReDim Units.Fields(7)
            ReDim Units.Indexes(1)
            ReDim Units.Indexes(0).Fields(0)
            ReDim Units.Indexes(1).Fields(0)

            Units.Name = "Units"

            Units.Fields(0).Name = "Description1"
            Units.Fields(0).Type = 130
            Units.Fields(0).Len = 20

            Units.Fields(1).Name = "Description2"
            Units.Fields(1).Type = 130
            Units.Fields(1).Len = 20

            Units.Fields(2).Name = "Description3"
            Units.Fields(2).Type = 130
            Units.Fields(2).Len = 20

            Units.Fields(3).Name = "Formula"
            Units.Fields(3).Type = 130
            Units.Fields(3).Len = 5

            Units.Fields(4).Name = "Nr"
            Units.Fields(4).Type = 3
            ' Nr carries the AuotoInc flag and is also the sole field of the index marked
            ' PrimaryKey below.
            Units.Fields(4).AuotoInc = True

            Units.Fields(5).Name = "XMLISOCode"
            Units.Fields(5).Type = 130
            Units.Fields(5).Len = 5

            Units.Fields(6).Name = "PackQty"
            Units.Fields(6).Type = 5

            Units.Fields(7).Name = "PackDesc"
            Units.Fields(7).Type = 130
            Units.Fields(7).Len = 50

            ' The index marked PrimaryKey sits at position 1 here but at position 0 in several
            ' other tables in this file, so position alone does not identify it; the flag does.
            Units.Indexes(0).Name = "Description1Key"
            Units.Indexes(0).Fields(0).Name = "Description1"

            Units.Indexes(1).Name = "PrimaryKey"
            Units.Indexes(1).Fields(0).Name = "Nr"
            Units.Indexes(1).PrimaryKey = True

            ' SetDefault is False in every table in this file that has no BitDefault entries, and
            ' True in every table that has them.
            Units.SetDefault = False
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds Status: a 6-character Code, 30-character Description, auto-incremented Nr and a type
    ''' 11 Reservation field, keyed on Nr with a secondary index on Code.
    ''' </summary>
    Private Sub MakeStatus()
        Try
            ReDim status.Fields(3)
            ReDim status.Indexes(1)
            ReDim status.Indexes(0).Fields(0)
            ReDim status.Indexes(1).Fields(0)

            status.Name = "Status"

            status.Fields(0).Name = "Code"
            status.Fields(0).Type = 130
            status.Fields(0).Len = 6

            status.Fields(1).Name = "Description"
            status.Fields(1).Type = 130
            status.Fields(1).Len = 30

            status.Fields(2).Name = "Nr"
            status.Fields(2).Type = 3
            status.Fields(2).AuotoInc = True

            status.Fields(3).Name = "Reservation"
            status.Fields(3).Type = 11
            ' ReDim Preserve with bound 0 leaves exactly one BitDefault entry, naming the only
            ' type 11 field here; BitDefault holds names, so renaming the field means changing
            ' this string too.
            ReDim Preserve status.BitDefault(0)
            status.BitDefault(0) = "Reservation"

            ' Unlike Units, the primary index is at position 0 here, and the Code index carries no
            ' PrimaryKey flag.
            status.Indexes(0).Name = "PrimaryKey"
            status.Indexes(0).Fields(0).Name = "Nr"
            status.Indexes(0).PrimaryKey = True

            status.Indexes(1).Name = "SecondaryKey"
            status.Indexes(1).Fields(0).Name = "Code"

            status.SetDefault = True


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds StandardText2: a type 2 Nr that is the whole primary key and a type 203 Text with no
    ''' Len, since only type 130 fields get a length in this file.
    ''' </summary>
    Private Sub MakeStandardText2()
        Try
            ReDim StandardText2.Fields(1)
            ReDim StandardText2.Indexes(0)

            ReDim StandardText2.Indexes(0).Fields(0)

            StandardText2.Name = "StandardText2"

            StandardText2.Fields(0).Name = "Nr"
            ' Nr has no AuotoInc flag here, unlike Nr in Units, Status or SetGroup.
            StandardText2.Fields(0).Type = 2

            StandardText2.Fields(1).Name = "Text"
            StandardText2.Fields(1).Type = 203

            StandardText2.Indexes(0).Name = "PrimaryKey"
            StandardText2.Indexes(0).Fields(0).Name = "Nr"
            StandardText2.Indexes(0).PrimaryKey = True

            StandardText2.SetDefault = False

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds SplitSchedule with ten fields, among them type 5 Backlog, Delivered and Quantity,
    ''' three type 7 fields and type 3 OrderKey and OrderNr, keyed only on auto-incremented Nr.
    ''' </summary>
    Private Sub MakeSplitSchedule()
        Try
            ReDim SplitSchedule.Fields(9)
            ReDim SplitSchedule.Indexes(0)

            ReDim SplitSchedule.Indexes(0).Fields(0)

            SplitSchedule.Name = "SplitSchedule"

            SplitSchedule.Fields(0).Name = "Backlog"
            SplitSchedule.Fields(0).Type = 5

            SplitSchedule.Fields(1).Name = "bOrderFlag"
            SplitSchedule.Fields(1).Type = 11
            ' One BitDefault entry for the single type 11 field bOrderFlag, written with the exact
            ' field name.
            ReDim Preserve SplitSchedule.BitDefault(0)
            SplitSchedule.BitDefault(0) = "bOrderFlag"

            SplitSchedule.Fields(2).Name = "Delivered"
            SplitSchedule.Fields(2).Type = 5

            SplitSchedule.Fields(3).Name = "Nr"
            SplitSchedule.Fields(3).Type = 3
            SplitSchedule.Fields(3).AuotoInc = True

            SplitSchedule.Fields(4).Name = "OrdDQDateEntered"
            SplitSchedule.Fields(4).Type = 7

            SplitSchedule.Fields(5).Name = "OrderKey"
            SplitSchedule.Fields(5).Type = 3

            SplitSchedule.Fields(6).Name = "OrderNr"
            SplitSchedule.Fields(6).Type = 3

            SplitSchedule.Fields(7).Name = "Quantity"
            SplitSchedule.Fields(7).Type = 5

            SplitSchedule.Fields(8).Name = "Schedule"
            SplitSchedule.Fields(8).Type = 7

            ' Field names with spaces, such as this one, are stored exactly as written; the same
            ' holds for table names like "Shipment Codes".
            SplitSchedule.Fields(9).Name = "Schedule Should"
            SplitSchedule.Fields(9).Type = 7

            SplitSchedule.Indexes(0).Name = "PrimaryKey"
            SplitSchedule.Indexes(0).Fields(0).Name = "Nr"
            SplitSchedule.Indexes(0).PrimaryKey = True

            SplitSchedule.SetDefault = True


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Builds the table named "Shipment Codes" (with a space): a 6-character Code, three
    ''' 50-character descriptions and auto-incremented Nr, with three single-field indexes.
    ''' </summary>
    Private Sub MakeShipmentCodes()
        Try
            ReDim ShipmentCodes.Fields(4)
            ' Indexes(2) gives three indexes, and each needs its own one-slot Fields array before
            ' its key name can be written, hence the three ReDim lines that follow.
            ReDim ShipmentCodes.Indexes(2)
            ReDim ShipmentCodes.Indexes(0).Fields(0)
            ReDim ShipmentCodes.Indexes(1).Fields(0)
            ReDim ShipmentCodes.Indexes(2).Fields(0)

            ShipmentCodes.Name = "Shipment Codes"

            ShipmentCodes.Fields(0).Name = "Code"
            ShipmentCodes.Fields(0).Type = 130
            ShipmentCodes.Fields(0).Len = 6

            ShipmentCodes.Fields(1).Name = "Description"
            ShipmentCodes.Fields(1).Type = 130
            ShipmentCodes.Fields(1).Len = 50

            ShipmentCodes.Fields(2).Name = "Description2"
            ShipmentCodes.Fields(2).Type = 130
            ShipmentCodes.Fields(2).Len = 50

            ShipmentCodes.Fields(3).Name = "Description3"
            ShipmentCodes.Fields(3).Type = 130
            ShipmentCodes.Fields(3).Len = 50

            ShipmentCodes.Fields(4).Name = "Nr"
            ShipmentCodes.Fields(4).Type = 3
            ShipmentCodes.Fields(4).AuotoInc = True

            ShipmentCodes.Indexes(0).Name = "PrimaryKey"
            ShipmentCodes.Indexes(0).Fields(0).Name = "Nr"
            ShipmentCodes.Indexes(0).PrimaryKey = True

            ShipmentCodes.Indexes(1).Name = "CodeKey"
            ShipmentCodes.Indexes(1).Fields(0).Name = "Code"

            ' ShipmentKey covers Description, not Code; Code has its own CodeKey index above.
            ShipmentCodes.Indexes(2).Name = "ShipmentKey"
            ShipmentCodes.Indexes(2).Fields(0).Name = "Description"

            ShipmentCodes.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds SetGroup with a 50-character Description and auto-incremented Nr, indexed on both,
    ''' with the primary flag on index 1 as in Units.
    ''' </summary>
    Private Sub MakeSetGroup()
        Try
            ReDim SetGroup.Fields(1)
            ReDim SetGroup.Indexes(1)
            ReDim SetGroup.Indexes(0).Fields(0)
            ReDim SetGroup.Indexes(1).Fields(0)

            SetGroup.Name = "SetGroup"

            SetGroup.Fields(0).Name = "Description"
            SetGroup.Fields(0).Type = 130
            SetGroup.Fields(0).Len = 50

            SetGroup.Fields(1).Name = "Nr"
            SetGroup.Fields(1).Type = 3
            SetGroup.Fields(1).AuotoInc = True

            SetGroup.Indexes(0).Name = "DescriptionKey"
            SetGroup.Indexes(0).Fields(0).Name = "Description"

            SetGroup.Indexes(1).Name = "PrimaryKey"
            SetGroup.Indexes(1).Fields(0).Name = "Nr"
            SetGroup.Indexes(1).PrimaryKey = True

            SetGroup.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds SerialNumber, the largest definition here with 25 fields (bound 24): five type 11
    ''' Check fields, type 7 and type 5 fields, text up to 250 characters and two type 203 fields,
    ''' keyed on the text Serialnr rather than an auto-incremented number.
    ''' </summary>
    Private Sub MakeSerialNumber()
        Try
            ReDim SerialNumber.Fields(24)
            ' Indexes 1 and 2 are composite, so their Fields arrays get bound 2 for three key
            ' fields each, while the primary index needs one slot.
            ReDim SerialNumber.Indexes(2)
            ReDim SerialNumber.Indexes(0).Fields(0)
            ReDim SerialNumber.Indexes(1).Fields(2)
            ReDim SerialNumber.Indexes(2).Fields(2)

            SerialNumber.Name = "SerialNumber"

            SerialNumber.Fields(0).Name = "Check 1"
            SerialNumber.Fields(0).Type = 11
            ' BitDefault grows one slot per Check field, bound 0 up to 4, with Preserve keeping
            ' earlier names; after the fifth step it holds five names in field order.
            ReDim Preserve SerialNumber.BitDefault(0)
            SerialNumber.BitDefault(0) = "Check 1"

            SerialNumber.Fields(1).Name = "Check 2"
            SerialNumber.Fields(1).Type = 11
            ReDim Preserve SerialNumber.BitDefault(1)
            SerialNumber.BitDefault(1) = "Check 2"

            SerialNumber.Fields(2).Name = "Check 3"
            SerialNumber.Fields(2).Type = 11
            ReDim Preserve SerialNumber.BitDefault(2)
            SerialNumber.BitDefault(2) = "Check 3"

            SerialNumber.Fields(3).Name = "Check 4"
            SerialNumber.Fields(3).Type = 11
            ReDim Preserve SerialNumber.BitDefault(3)
            SerialNumber.BitDefault(3) = "Check 4"

            SerialNumber.Fields(4).Name = "Check 5"
            SerialNumber.Fields(4).Type = 11
            ReDim Preserve SerialNumber.BitDefault(4)
            SerialNumber.BitDefault(4) = "Check 5"

            SerialNumber.Fields(5).Name = "Custnr"
            SerialNumber.Fields(5).Type = 3

            SerialNumber.Fields(6).Name = "Date End"
            SerialNumber.Fields(6).Type = 7

            SerialNumber.Fields(7).Name = "Date Start"
            SerialNumber.Fields(7).Type = 7

            SerialNumber.Fields(8).Name = "Documentation"
            SerialNumber.Fields(8).Type = 130
            SerialNumber.Fields(8).Len = 50

            SerialNumber.Fields(9).Name = "EngineType"
            SerialNumber.Fields(9).Type = 130
            SerialNumber.Fields(9).Len = 5

            SerialNumber.Fields(10).Name = "Graphics"
            SerialNumber.Fields(10).Type = 130
            SerialNumber.Fields(10).Len = 250

            SerialNumber.Fields(11).Name = "ItemDesc"
            SerialNumber.Fields(11).Type = 130
            SerialNumber.Fields(11).Len = 100

            SerialNumber.Fields(12).Name = "ItemDescEx"
            SerialNumber.Fields(12).Type = 203

            SerialNumber.Fields(13).Name = "Itemnr"
            SerialNumber.Fields(13).Type = 130
            SerialNumber.Fields(13).Len = 30

            SerialNumber.Fields(14).Name = "MaxLaufzeit"
            SerialNumber.Fields(14).Type = 5

            SerialNumber.Fields(15).Name = "RemainingRuntime"
            SerialNumber.Fields(15).Type = 5

            SerialNumber.Fields(16).Name = "Remark"
            SerialNumber.Fields(16).Type = 203

            SerialNumber.Fields(17).Name = "ReplaceDate"
            SerialNumber.Fields(17).Type = 7

            SerialNumber.Fields(18).Name = "Serialnr"
            SerialNumber.Fields(18).Type = 130
            SerialNumber.Fields(18).Len = 30

            SerialNumber.Fields(19).Name = "TotalRuntime"
            SerialNumber.Fields(19).Type = 5

            SerialNumber.Fields(20).Name = "Zusatcfeld 1"
            SerialNumber.Fields(20).Type = 130
            SerialNumber.Fields(20).Len = 30

            SerialNumber.Fields(21).Name = "Zusatcfeld 2"
            SerialNumber.Fields(21).Type = 130
            SerialNumber.Fields(21).Len = 30

            SerialNumber.Fields(22).Name = "Zusatcfeld 3"
            SerialNumber.Fields(22).Type = 130
            SerialNumber.Fields(22).Len = 30

            SerialNumber.Fields(23).Name = "Zusatcfeld 4"
            SerialNumber.Fields(23).Type = 130
            SerialNumber.Fields(23).Len = 30

            SerialNumber.Fields(24).Name = "Zusatcfeld 5"
            SerialNumber.Fields(24).Type = 130
            SerialNumber.Fields(24).Len = 30

            ' Serialnr is the only field of the primary index and also the last field of both
            ' composite indexes below.
            SerialNumber.Indexes(0).Name = "PrimaryKey"
            SerialNumber.Indexes(0).Fields(0).Name = "Serialnr"
            SerialNumber.Indexes(0).PrimaryKey = True

            ' CustnumKey and ItemnumKey hold the same three fields, Custnr first in one and Itemnr
            ' first in the other; that order is the whole difference between them.
            SerialNumber.Indexes(1).Name = "CustnumKey"
            SerialNumber.Indexes(1).Fields(0).Name = "Custnr"
            SerialNumber.Indexes(1).Fields(1).Name = "Itemnr"
            SerialNumber.Indexes(1).Fields(2).Name = "Serialnr"

            SerialNumber.Indexes(2).Name = "ItemnumKey"
            SerialNumber.Indexes(2).Fields(0).Name = "Itemnr"
            SerialNumber.Indexes(2).Fields(1).Name = "Custnr"
            SerialNumber.Indexes(2).Fields(2).Name = "Serialnr"

            SerialNumber.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds Reports: four 50-character fields Label 0 to Label 3, a 50-character Variable indexed
    ''' by VariableKey, and auto-incremented Nr as primary key.
    ''' </summary>
    Private Sub MakeReports()
        Try
            ReDim Reports.Fields(5)
            ReDim Reports.Indexes(1)
            ReDim Reports.Indexes(0).Fields(0)
            ReDim Reports.Indexes(1).Fields(0)

            Reports.Name = "Reports"

            Reports.Fields(0).Name = "Label 0"
            Reports.Fields(0).Type = 130
            Reports.Fields(0).Len = 50

            Reports.Fields(1).Name = "Label 1"
            Reports.Fields(1).Type = 130
            Reports.Fields(1).Len = 50

            Reports.Fields(2).Name = "Label 2"
            Reports.Fields(2).Type = 130
            Reports.Fields(2).Len = 50

            Reports.Fields(3).Name = "Label 3"
            Reports.Fields(3).Type = 130
            Reports.Fields(3).Len = 50

            Reports.Fields(4).Name = "Nr"
            Reports.Fields(4).Type = 3
            Reports.Fields(4).AuotoInc = True

            Reports.Fields(5).Name = "Variable"
            Reports.Fields(5).Type = 130
            Reports.Fields(5).Len = 50

            Reports.Indexes(0).Name = "PrimaryKey"
            Reports.Indexes(0).Fields(0).Name = "Nr"
            Reports.Indexes(0).PrimaryKey = True

            Reports.Indexes(1).Name = "VariableKey"
            Reports.Indexes(1).Fields(0).Name = "Variable"

            Reports.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds "Report Names" with fourteen fields (bound 13), among them two type 11 fields, type 2
    ''' Copies, Module and Report, a 150-character Filename and a 250-character Path.
    ''' </summary>
    Private Sub MakeReportNames()
        Try
            ReDim ReportNames.Fields(13)
            ReDim ReportNames.Indexes(2)
            ReDim ReportNames.Indexes(0).Fields(0)
            ' Index 1 is the three-field primary key, so only its Fields array takes bound 2.
            ReDim ReportNames.Indexes(1).Fields(2)
            ReDim ReportNames.Indexes(2).Fields(0)

            ReportNames.Name = "Report Names"

            ReportNames.Fields(0).Name = "Copies"
            ReportNames.Fields(0).Type = 2

            ReportNames.Fields(1).Name = "Date Entered"
            ReportNames.Fields(1).Type = 7

            ReportNames.Fields(2).Name = "Date Updated"
            ReportNames.Fields(2).Type = 7

            ReportNames.Fields(3).Name = "Default"
            ReportNames.Fields(3).Type = 11
            ' Default and UseSelectedPrinter are the two type 11 fields, so BitDefault later
            ' reaches bound 1; both resizes use Preserve so this first name survives the second.
            ReDim Preserve ReportNames.BitDefault(0)
            ReportNames.BitDefault(0) = "Default"

            ReportNames.Fields(4).Name = "Entered By"
            ReportNames.Fields(4).Type = 130
            ReportNames.Fields(4).Len = 10

            ReportNames.Fields(5).Name = "Filename"
            ReportNames.Fields(5).Type = 130
            ReportNames.Fields(5).Len = 150

            ReportNames.Fields(6).Name = "Key"
            ReportNames.Fields(6).Type = 3
            ' Key is auto-incremented yet is only the last of three fields in the primary index,
            ' after Module and Report.
            ReportNames.Fields(6).AuotoInc = True

            ReportNames.Fields(7).Name = "Module"
            ReportNames.Fields(7).Type = 2

            ReportNames.Fields(8).Name = "Name"
            ReportNames.Fields(8).Type = 130
            ReportNames.Fields(8).Len = 30

            ReportNames.Fields(9).Name = "Path"
            ReportNames.Fields(9).Type = 130
            ReportNames.Fields(9).Len = 250

            ReportNames.Fields(10).Name = "Remarks"
            ReportNames.Fields(10).Type = 130
            ReportNames.Fields(10).Len = 50

            ReportNames.Fields(11).Name = "Report"
            ReportNames.Fields(11).Type = 2

            ReportNames.Fields(12).Name = "Updated By"
            ReportNames.Fields(12).Type = 130
            ReportNames.Fields(12).Len = 10

            ReportNames.Fields(13).Name = "UseSelectedPrinter"
            ReportNames.Fields(13).Type = 11
            ReDim Preserve ReportNames.BitDefault(1)
            ReportNames.BitDefault(1) = "UseSelectedPrinter"

            ReportNames.Indexes(0).Name = "NameKey"
            ReportNames.Indexes(0).Fields(0).Name = "Name"

            ReportNames.Indexes(1).Name = "PrimaryKey"
            ReportNames.Indexes(1).Fields(0).Name = "Module"
            ReportNames.Indexes(1).Fields(1).Name = "Report"
            ReportNames.Indexes(1).Fields(2).Name = "Key"
            ReportNames.Indexes(1).PrimaryKey = True

            ReportNames.Indexes(2).Name = "FilenameKey"
            ReportNames.Indexes(2).Fields(0).Name = "Filename"

            ReportNames.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds "PO Delivery Details": Date Entered and Date Updated, 10-character Entered By and
    ''' Updated By, type 3 Delivery, Order and Order Key, type 5 Quantity and auto-incremented Key.
    ''' </summary>
    Private Sub MakePODeliveryDetails()
        Try
            ReDim PODeliveryDetails.Fields(8)
            ReDim PODeliveryDetails.Indexes(1)
            ' Both indexes have two key fields, so each Fields array takes bound 1.
            ReDim PODeliveryDetails.Indexes(0).Fields(1)
            ReDim PODeliveryDetails.Indexes(1).Fields(1)

            PODeliveryDetails.Name = "PO Delivery Details"

            PODeliveryDetails.Fields(0).Name = "Date Entered"
            PODeliveryDetails.Fields(0).Type = 7

            PODeliveryDetails.Fields(1).Name = "Date Updated"
            PODeliveryDetails.Fields(1).Type = 7

            PODeliveryDetails.Fields(2).Name = "Delivery"
            PODeliveryDetails.Fields(2).Type = 3

            PODeliveryDetails.Fields(3).Name = "Entered By"
            PODeliveryDetails.Fields(3).Type = 130
            PODeliveryDetails.Fields(3).Len = 10

            PODeliveryDetails.Fields(4).Name = "Key"
            PODeliveryDetails.Fields(4).Type = 3
            PODeliveryDetails.Fields(4).AuotoInc = True

            PODeliveryDetails.Fields(5).Name = "Order"
            PODeliveryDetails.Fields(5).Type = 3

            PODeliveryDetails.Fields(6).Name = "Order Key"
            PODeliveryDetails.Fields(6).Type = 3

            PODeliveryDetails.Fields(7).Name = "Quantity"
            PODeliveryDetails.Fields(7).Type = 5

            PODeliveryDetails.Fields(8).Name = "Updated By"
            PODeliveryDetails.Fields(8).Type = 130
            PODeliveryDetails.Fields(8).Len = 10

            ' The primary index pairs Delivery with the auto-incremented Key; the index named
            ' OrderKey below pairs Order with the field "Order Key", two different names.
            PODeliveryDetails.Indexes(0).Name = "PrimaryKey"
            PODeliveryDetails.Indexes(0).Fields(0).Name = "Delivery"
            PODeliveryDetails.Indexes(0).Fields(1).Name = "Key"
            PODeliveryDetails.Indexes(0).PrimaryKey = True

            PODeliveryDetails.Indexes(1).Name = "OrderKey"
            PODeliveryDetails.Indexes(1).Fields(0).Name = "Order"
            PODeliveryDetails.Indexes(1).Fields(1).Name = "Order Key"

            PODeliveryDetails.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds "PO Deliveries" with type 11 bLastInv and bSelected, Date and audit fields, type 3
    ''' Invoice, Nr and Order, and four indexes.
    ''' </summary>
    Private Sub MakePODeliveries()
        Try
            ReDim PODeliveries.Fields(9)
            ' Four indexes (bound 3); only DateKey is composite, hence its Fields bound 1.
            ReDim PODeliveries.Indexes(3)
            ReDim PODeliveries.Indexes(0).Fields(0)
            ReDim PODeliveries.Indexes(1).Fields(1)
            ReDim PODeliveries.Indexes(2).Fields(0)
            ReDim PODeliveries.Indexes(3).Fields(0)

            PODeliveries.Name = "PO Deliveries"

            PODeliveries.Fields(0).Name = "bLastInv"
            PODeliveries.Fields(0).Type = 11
            ReDim Preserve PODeliveries.BitDefault(0)
            PODeliveries.BitDefault(0) = "bLastInv"

            PODeliveries.Fields(1).Name = "bSelected"
            PODeliveries.Fields(1).Type = 11
            ReDim Preserve PODeliveries.BitDefault(1)
            PODeliveries.BitDefault(1) = "bSelected"

            PODeliveries.Fields(2).Name = "Date"
            PODeliveries.Fields(2).Type = 7

            PODeliveries.Fields(3).Name = "Date Entered"
            PODeliveries.Fields(3).Type = 7

            PODeliveries.Fields(4).Name = "Date Updated"
            PODeliveries.Fields(4).Type = 7

            PODeliveries.Fields(5).Name = "Entered By"
            PODeliveries.Fields(5).Type = 130
            PODeliveries.Fields(5).Len = 10

            PODeliveries.Fields(6).Name = "Invoice"
            PODeliveries.Fields(6).Type = 3

            ' Nr has no AuotoInc flag in this table even though it is the primary key.
            PODeliveries.Fields(7).Name = "Nr"
            PODeliveries.Fields(7).Type = 3

            PODeliveries.Fields(8).Name = "Order"
            PODeliveries.Fields(8).Type = 3

            PODeliveries.Fields(9).Name = "Updated By"
            PODeliveries.Fields(9).Type = 130
            PODeliveries.Fields(9).Len = 10

            PODeliveries.Indexes(0).Name = "PrimaryKey"
            PODeliveries.Indexes(0).Fields(0).Name = "Nr"
            PODeliveries.Indexes(0).PrimaryKey = True

            ' DateKey lists Date then Nr, so entries sharing a Date are further ordered by Nr
            ' within this index.
            PODeliveries.Indexes(1).Name = "DateKey"
            PODeliveries.Indexes(1).Fields(0).Name = "Date"
            PODeliveries.Indexes(1).Fields(1).Name = "Nr"

            PODeliveries.Indexes(2).Name = "InvoiceKey"
            PODeliveries.Indexes(2).Fields(0).Name = "Invoice"

            PODeliveries.Indexes(3).Name = "OrderKey"
            PODeliveries.Indexes(3).Fields(0).Name = "Order"

            PODeliveries.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds "Open Forms" with two 25-character fields, ID Nr and Record Nr, and one composite
    ''' index over both.
    ''' </summary>
    Private Sub MakeOpenForms()
        Try
            ReDim OpenForms.Fields(1)
            ReDim OpenForms.Indexes(0)
            ReDim OpenForms.Indexes(0).Fields(1)

            OpenForms.Name = "Open Forms"

            OpenForms.Fields(0).Name = "ID Nr"
            OpenForms.Fields(0).Type = 130
            OpenForms.Fields(0).Len = 25

            OpenForms.Fields(1).Name = "Record Nr"
            OpenForms.Fields(1).Type = 130
            OpenForms.Fields(1).Len = 25

            ' No index here has PrimaryKey set, which makes this the one table in the file without
            ' a primary index.
            OpenForms.Indexes(0).Name = "IDRecNrKey"
            OpenForms.Indexes(0).Fields(0).Name = "ID Nr"
            OpenForms.Indexes(0).Fields(1).Name = "Record Nr"

            ' SetDefault False fits the pattern noted in MakeUnits: this table has no type 11
            ' field and no BitDefault entry.
            OpenForms.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
End Class
