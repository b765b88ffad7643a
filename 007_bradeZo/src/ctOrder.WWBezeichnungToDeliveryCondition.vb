' Builds table definitions for ctOrder by filling the shared tempComp object with a table name,
' its columns (name, type code, length, auto-increment flag), its indexes and the SetDefault flag.
' Each Make method begins by resizing tempComp.Fields and tempComp.Indexes with ReDim without
' Preserve, which discards the previous definition, so the caller has to read tempComp before
' calling the next Make method. Boolean columns are listed by name in tempComp.BitDefault, and
' only the two methods here that fill that list set SetDefault to True. An exception is caught and
' dropped, which leaves tempComp partly filled and gives the caller no signal.
Imports melraNo.innGlobal

Partial Public Class ctOrder
	
    ''' <summary>
    ''' Defines the WWBezeichnung lookup table: a 50-character Name column and an auto-incrementing
    ''' Nr that is the only primary-key column. MakeWWForm, MakeWWKaminTyp, MakeWWMarke and
    ''' MakeWWTyp build the same layout and differ only in tempComp.Name.
    ''' </summary>
    Private Sub MakeWWBezeichnung()
        Try
            ' ReDim takes upper bounds, not counts: Fields(1) gives two columns (0 and 1),
            ' Indexes(0) gives one index, and that index's Fields(0) gives one key column.
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "WWBezeichnung"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            ' Only the adWChar columns carry a character length; the type-3 column gets Len 0.
            tempComp.Fields(1).Len = 0
            tempComp.Fields(1).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            ' The index refers to its column by name, so this string must equal Fields(1).Name
            ' exactly.
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' False here because the table has no boolean columns listed in BitDefault.
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same two-column Name/Nr layout as MakeWWBezeichnung, registered as WWForm.
    ''' </summary>
    Private Sub MakeWWForm()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "WWForm"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).Len = 0
            tempComp.Fields(1).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same Name/Nr layout, registered as WWKaminTyp.
    ''' </summary>
    Private Sub MakeWWKaminTyp()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "WWKaminTyp"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).Len = 0
            tempComp.Fields(1).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same Name/Nr layout, registered as WWMarke.
    ''' </summary>
    Private Sub MakeWWMarke()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "WWMarke"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).Len = 0
            tempComp.Fields(1).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same Name/Nr layout, registered as WWTyp.
    ''' </summary>
    Private Sub MakeWWTyp()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "WWTyp"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).Len = 0
            tempComp.Fields(1).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Defines the "Zelt Ist Zust" table, whose name and several column names are stored with their
    ''' spaces as written. Its columns are set in alphabetical order by name: twelve type-3 columns
    ''' and three 50-character text columns (Besonderes, Textfield1 and Textfield2).
    ''' </summary>
    Private Sub MakeZeltIstZust()
        Try
            ' Fields(14) gives 15 columns, indices 0 to 14, and Indexes(1) gives two indexes; each
            ' index needs its own Fields array sized before its key names are assigned.
            ReDim tempComp.Fields(14)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            tempComp.Name = "Zelt Ist Zust"
            tempComp.Fields(0).Name = "Besonderes"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Boden Beschaffenheit"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(1).Len = 0
            tempComp.Fields(2).Name = "Dachschenkel"
            tempComp.Fields(2).Type = 3
            tempComp.Fields(2).Len = 0
            tempComp.Fields(3).Name = "Dachschenkel quer durch"
            tempComp.Fields(3).Type = 3
            tempComp.Fields(3).Len = 0
            tempComp.Fields(4).Name = "Dreieck bei 200cm"
            tempComp.Fields(4).Type = 3
            tempComp.Fields(4).Len = 0
            tempComp.Fields(5).Name = "Hoehe am WW"
            tempComp.Fields(5).Type = 3
            tempComp.Fields(5).Len = 0
            tempComp.Fields(6).Name = "Hoehe Eckstuetze"
            tempComp.Fields(6).Type = 3
            tempComp.Fields(6).Len = 0
            tempComp.Fields(7).Name = "Hoehe Mittelst"
            tempComp.Fields(7).Type = 3
            tempComp.Fields(7).Len = 0
            tempComp.Fields(8).Name = "Nr"
            tempComp.Fields(8).Type = 3
            tempComp.Fields(8).Len = 0
            ' Nr is the only auto-increment column in this table and serves as the primary key,
            ' while ObjectNr at index 9 gets a separate index.
            tempComp.Fields(8).AuotoInc = True
            tempComp.Fields(9).Name = "ObjectNr"
            tempComp.Fields(9).Type = 3
            tempComp.Fields(9).Len = 0
            tempComp.Fields(10).Name = "Textfield1"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 50
            tempComp.Fields(11).Name = "Textfield2"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 50
            tempComp.Fields(12).Name = "Tiefe Mass F"
            tempComp.Fields(12).Type = 3
            tempComp.Fields(12).Len = 0
            tempComp.Fields(13).Name = "Vorsprung seite"
            tempComp.Fields(13).Type = 3
            tempComp.Fields(13).Len = 0
            tempComp.Fields(14).Name = "Vorsprung vorne"
            tempComp.Fields(14).Type = 3
            tempComp.Fields(14).Len = 0
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' ObjectKey is not flagged PrimaryKey, so PrimaryKey on Nr is the only index marked
            ' primary.
            tempComp.Indexes(1).Name = "ObjectKey"
            tempComp.Indexes(1).Fields(0).Name = "ObjectNr"
            tempComp.SetDefault = False
        Catch ex As Exception
        End Try
    End Sub
	
	''' <summary>
	''' Defines the Akonto table: OrderNr, InvoiceNr, two date-coded columns, Amount, several
	''' fixed-width text columns, a Memo and four boolean columns. It has no auto-increment column,
	''' and its only index, InvoiceNrKey on InvoiceNr, is not marked primary.
	''' </summary>
	Private Sub MakeAkonto()
        Try
            ReDim tempComp.Fields(14)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "Akonto"
            tempComp.Fields(0).Name = "OrderNr"
            tempComp.Fields(0).Type = 3
            tempComp.Fields(1).Name = "InvoiceNr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(2).Name = "InvoiceDate"
            tempComp.Fields(2).Type = 7
            tempComp.Fields(3).Name = "Amount"
            tempComp.Fields(3).Type = 5
            tempComp.Fields(4).Name = "AccountNr"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 10
            tempComp.Fields(5).Name = "VatCode"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 4
            tempComp.Fields(6).Name = "Memo"
            ' Memo uses adLongVarWChar with Len 0, while the adWChar columns get explicit widths
            ' of 10, 4 or 2.
            tempComp.Fields(6).Type = adLongVarWChar
            tempComp.Fields(6).Len = 0
            tempComp.Fields(7).Name = "Booked"
            tempComp.Fields(7).Type = adBoolean
            ' Each boolean column is appended to BitDefault right after it is defined. ReDim
            ' Preserve grows the array by one and keeps the names already there, so after
            ' Fields(14) BitDefault holds exactly Booked, FinalInvoice, BESRPrinted and BookOK at
            ' indices 0 to 3. Sizing it to (0) first also cuts off any longer list left by an
            ' earlier call.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Booked"
            tempComp.Fields(8).Name = "BookedDate"
            tempComp.Fields(8).Type = 7
            tempComp.Fields(9).Name = "FinalInvoice"
            tempComp.Fields(9).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "FinalInvoice"
            tempComp.Fields(10).Name = "AkontoCC1"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 10
            tempComp.Fields(11).Name = "AkontoCO1"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 10
            tempComp.Fields(12).Name = "Condition"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 2
            tempComp.Fields(13).Name = "BESRPrinted"
            tempComp.Fields(13).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "BESRPrinted"
            tempComp.Fields(14).Name = "BookOK"
            tempComp.Fields(14).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "BookOK"
            tempComp.Indexes(0).Name = "InvoiceNrKey"
            tempComp.Indexes(0).Fields(0).Name = "InvoiceNr"
            ' True here pairs with the four BitDefault entries filled above.
            tempComp.SetDefault = True
        Catch ex As Exception
        End Try
    End Sub
	
	''' <summary>
	''' Defines UserDoc: eight columns (four type-2, three type-3 and the boolean Default), with Nr
	''' auto-incrementing. There are three indexes: NrKey, a composite primary key and SecondaryKey.
	''' </summary>
	Private Sub MakeUserDoc()
        Try
            ReDim tempComp.Fields(7)
            ' Each index's Fields array is sized to its own key-column count, 1, 3 and 3, before
            ' any key name is assigned.
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(2)
            ReDim tempComp.Indexes(2).Fields(2)
            tempComp.Name = "UserDoc"
            tempComp.Fields(0).Name = "Copies"
            tempComp.Fields(0).Type = 2
            tempComp.Fields(1).Name = "UserNr"
            tempComp.Fields(1).Type = 3
            tempComp.Fields(2).Name = "Default"
            tempComp.Fields(2).Type = adBoolean
            ' Default is the only boolean column, so BitDefault is cut to a single element holding
            ' its name.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Default"
            tempComp.Fields(3).Name = "Kopien"
            tempComp.Fields(3).Type = 2
            tempComp.Fields(4).Name = "Nr"
            tempComp.Fields(4).Type = 3
            tempComp.Fields(4).AuotoInc = True
            tempComp.Fields(5).Name = "Originale"
            tempComp.Fields(5).Type = 2
            tempComp.Fields(6).Name = "ReportNum"
            tempComp.Fields(6).Type = 3
            tempComp.Fields(7).Name = "ReportType"
            tempComp.Fields(7).Type = 2
            ' Nr auto-increments but is not part of the primary key; it is indexed on its own
            ' through NrKey, which is not flagged primary.
            tempComp.Indexes(0).Name = "NrKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            ' The primary key is composite, so a row is identified by the combination of UserNr,
            ' ReportType and ReportNum, for example user 5, type 1, report 12.
            tempComp.Indexes(1).Name = "PrimaryKey"
            tempComp.Indexes(1).Fields(0).Name = "UserNr"
            tempComp.Indexes(1).Fields(1).Name = "ReportType"
            tempComp.Indexes(1).Fields(2).Name = "ReportNum"
            tempComp.Indexes(1).PrimaryKey = True
            ' SecondaryKey shares its first two key columns with PrimaryKey and ends in the
            ' Default flag instead of ReportNum.
            tempComp.Indexes(2).Name = "SecondaryKey"
            tempComp.Indexes(2).Fields(0).Name = "UserNr"
            tempComp.Indexes(2).Fields(1).Name = "ReportType"
            tempComp.Indexes(2).Fields(2).Name = "Default"
            tempComp.SetDefault = True
        Catch ex As Exception
        End Try
    End Sub
	
	''' <summary>
	''' Defines OrderType: a 2-character Code as the only primary-key column and a 50-character
	''' Description. It sets no auto-increment column, so Code values come from whoever fills the
	''' table.
	''' </summary>
	Private Sub MakeOrderType()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "OrderType"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same Code/Description layout as MakeOrderType, registered as DeliveryCondition.
    ''' </summary>
    Private Sub MakeDeliveryCondition()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            tempComp.Name = "DeliveryCondition"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            ' The key is the 2-character Code itself, so each distinct code, such as a two-letter
            ' value, identifies exactly one row.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
        Catch ex As Exception
        End Try
    End Sub
End Class
