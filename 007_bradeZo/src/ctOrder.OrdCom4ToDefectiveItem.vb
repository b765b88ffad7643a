' Describes the layout of a set of lookup and record tables, one table per private builder. Each
' builder fills the shared tempComp descriptor with a table name, its columns (name, a type
' constant such as adWChar, and a width), the boolean columns listed in BitDefault, its indexes
' and a SetDefault flag. Every builder overwrites tempComp in place, so a caller has to read or
' hand off the descriptor after one builder and before calling the next. The ORD_Com builders use
' On Error Resume Next and keep going past a failing statement. The other builders use Try blocks
' that stop at the first exception and return without reporting it.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo.absFeldPos

Partial Public Class ctOrder
    
    ''' <summary>
    ''' Builds a two-column code table: a 50-wide Code key and a 150-wide Text column. The builders
    ''' for ORD_Com5 through ORD_Com10 below repeat this layout and differ only in the table name,
    ''' so a layout change meant for all of them has to be made in each one.
    ''' </summary>
    Private Sub MakeORD_Com4()
        ' On Error Resume Next skips any statement that raises and runs the next one. A failure
        ' therefore leaves only that one property unset, and the rest of the descriptor is still
        ' filled in.
        On Error Resume Next
        ' ReDim without Preserve replaces the column array and drops whatever the previous builder
        ' left in it. Upper bound 1 gives two columns, slots 0 and 1.
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ' Each index has its own array of key columns, sized separately. Upper bound 0 means a
        ' single-column key.
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com4"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        ' Index columns refer to a field by the exact Name string set above, so renaming Code
        ' means changing it here as well.
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        ' This builder adds no BitDefault entries and sets SetDefault to False. In every builder
        ' in this file, the flag is True exactly when boolean columns were listed in BitDefault.
        tempComp.SetDefault = False

    End Sub
    
    ''' <summary>
    ''' Same two-column layout as MakeORD_Com4; only the table name differs.
    ''' </summary>
    Private Sub MakeORD_Com5()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com5"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False

    End Sub
    
    ''' <summary>
    ''' Same layout again, under the name ORD_Com6.
    ''' </summary>
    Private Sub MakeORD_Com6()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com6"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False
    End Sub
    
    ''' <summary>
    ''' Same layout, under the name ORD_Com7.
    ''' </summary>
    Private Sub MakeORD_Com7()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com7"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False

    End Sub
    
    ''' <summary>
    ''' Same layout, under the name ORD_Com8.
    ''' </summary>
    Private Sub MakeORD_Com8()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com8"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False

    End Sub
    
    ''' <summary>
    ''' Same layout, under the name ORD_Com9.
    ''' </summary>
    Private Sub MakeORD_Com9()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        tempComp.Name = "ORD_Com9"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False

    End Sub
    
    ''' <summary>
    ''' Last of the identical ORD_Com builders, also relying on On Error Resume Next rather than a
    ''' Try block.
    ''' </summary>
    Private Sub MakeORD_Com10()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        
        ' Once built, the name is the only value that tells the ORD_Com descriptors apart.
        tempComp.Name = "ORD_Com10"
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50
        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True
        tempComp.SetDefault = False
    End Sub
    
    ''' <summary>
    ''' Describes a code table with a 2-wide Code key, a Description and a ShowInRed flag. Inside
    ''' the Try block, any exception skips the remaining assignments and is swallowed by the empty
    ''' Catch, so tempComp can come back partly filled with no sign of the error.
    ''' </summary>
    Private Sub MakeABCCodes2()
        Try
            ' Upper bound 2 gives three columns: Code, Description and ShowInRed.
            ReDim tempComp.Fields(2)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "ABC Codes 2"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            tempComp.Fields(2).Name = "ShowInRed"
            ' Boolean columns get no Len; in this file, width is set only on adWChar columns.
            tempComp.Fields(2).Type = adBoolean
            
            ' ReDim Preserve sizes BitDefault to exactly one entry. If an earlier builder left a
            ' longer list, the extra entries are cut off and entry 0 is overwritten on the next
            ' line, so only ShowInRed remains.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "ShowInRed"
            
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            ' True because ShowInRed was listed in BitDefault above.
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Same shape as the ABC Codes 2 table without the flag column: a 2-wide Code key and a 50-wide
    ''' Description.
    ''' </summary>
    Private Sub MakeDocumentType()
        Try
            ReDim tempComp.Fields(1)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "DocumentType"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            ' BitDefault is neither resized nor cleared in this builder, so it keeps the entries
            ' from whichever builder ran before; only SetDefault is set, to False.
            tempComp.SetDefault = False
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Like the ABC Codes 2 table, except that Code is 10 characters wide instead of 2.
    ''' </summary>
    Private Sub MakeArtikelType()
        Try
            ReDim tempComp.Fields(2)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "ArtikelType"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 10
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            tempComp.Fields(2).Name = "ShowInRed"
            tempComp.Fields(2).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "ShowInRed"
            
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a 17-column payment record table keyed by an auto-increment Nr. It has four more
    ''' indexes: on Invoice, on Customer with Date, on Date with Nr, and on Reference Nr. Its
    ''' boolean columns are added to BitDefault one at a time as each is declared, growing the list
    ''' from one entry to four.
    ''' </summary>
    Private Sub MakeBESRRecords()
        Try
            ' Upper bound 16 gives 17 columns, slots 0 through 16. Adding a column means raising
            ' this bound and filling the next slot.
            ReDim tempComp.Fields(16)
            ' Five indexes, slots 0 to 4. Indexes 2 and 3 are two-column keys, so they get
            ' Fields(1); the rest get Fields(0).
            ReDim tempComp.Indexes(4)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)
            ReDim tempComp.Indexes(2).Fields(1)
            ReDim tempComp.Indexes(3).Fields(1)
            ReDim tempComp.Indexes(4).Fields(0)
            
            tempComp.Name = "BESR Records"
            
            tempComp.Fields(0).Name = "16 Digits"
            tempComp.Fields(0).Type = adBoolean
            
            ' BitDefault is grown in steps: upper bound 0 here, then 1, 2 and 3 below, with each
            ' ReDim Preserve keeping the names already stored. After the four steps it holds 16
            ' Digits, Paid, Print Amount and Printed, in that order.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "16 Digits"
            
            tempComp.Fields(1).Name = "Amount"
            ' The type is given as the literal 5 rather than a named constant. The same literal is
            ' used for the Amount, Percent, Budget, ExchRate and Quantity columns in this file.
            tempComp.Fields(1).Type = 5
            tempComp.Fields(2).Name = "Customer"
            tempComp.Fields(2).Type = adInteger
            tempComp.Fields(3).Name = "Date"
            tempComp.Fields(3).Type = adDate
            tempComp.Fields(4).Name = "Date Entered"
            tempComp.Fields(4).Type = adDate
            tempComp.Fields(5).Name = "Date Printed"
            tempComp.Fields(5).Type = adDate
            tempComp.Fields(6).Name = "Date Updated"
            tempComp.Fields(6).Type = adDate
            tempComp.Fields(7).Name = "Entered By"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 10
            tempComp.Fields(8).Name = "Invoice"
            tempComp.Fields(8).Type = adInteger
            tempComp.Fields(9).Name = "Invoice Text"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 10
            tempComp.Fields(10).Name = "Nr"
            tempComp.Fields(10).Type = adInteger
            ' AuotoInc marks Nr as auto-incremented; Nr is also the single key column of index 1,
            ' the primary key.
            tempComp.Fields(10).AuotoInc = True
            
            tempComp.Fields(11).Name = "Paid"
            tempComp.Fields(11).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Paid"
            
            tempComp.Fields(12).Name = "Payment"
            tempComp.Fields(12).Type = adInteger
            tempComp.Fields(13).Name = "Print Amount"
            tempComp.Fields(13).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Print Amount"
            
            tempComp.Fields(14).Name = "Printed"
            tempComp.Fields(14).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "Printed"
            
            tempComp.Fields(15).Name = "Reference Nr"
            tempComp.Fields(15).Type = adWChar
            tempComp.Fields(15).Len = 27
            tempComp.Fields(16).Name = "Updated By"
            tempComp.Fields(16).Type = adWChar
            tempComp.Fields(16).Len = 10
            ' Slot order in the index array is not key priority: the primary key sits at slot 1,
            ' after InvoiceKey at slot 0.
            tempComp.Indexes(0).Name = "InvoiceKey"
            tempComp.Indexes(0).Fields(0).Name = "Invoice"
            tempComp.Indexes(1).Name = "PrimaryKey"
            tempComp.Indexes(1).Fields(0).Name = "Nr"
            ' Only index 1 sets PrimaryKey; the other four leave that flag untouched.
            tempComp.Indexes(1).PrimaryKey = True
            tempComp.Indexes(2).Name = "CustomerKey"
            ' Key columns are listed in key order, so CustomerKey orders by Customer first and
            ' then by Date, while DateKey below uses Date and then Nr.
            tempComp.Indexes(2).Fields(0).Name = "Customer"
            tempComp.Indexes(2).Fields(1).Name = "Date"
            tempComp.Indexes(3).Name = "DateKey"
            tempComp.Indexes(3).Fields(0).Name = "Date"
            tempComp.Indexes(3).Fields(1).Name = "Nr"
            tempComp.Indexes(4).Name = "ReferenceKey"
            ' Refers to the column by its spaced name Reference Nr, which must match field 15
            ' exactly.
            tempComp.Indexes(4).Fields(0).Name = "Reference Nr"
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Same layout and widths as ABC Codes 2: a 2-wide Code key, a 50-wide Description and a
    ''' ShowInRed flag listed in BitDefault.
    ''' </summary>
    Private Sub MakeBoni()
        Try
            ReDim tempComp.Fields(2)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "Boni"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Description"
            tempComp.Fields(1).Type = adWChar
            tempComp.Fields(1).Len = 50
            tempComp.Fields(2).Name = "ShowInRed"
            tempComp.Fields(2).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "ShowInRed"
            
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a table of places with Name, Ort and Region text columns, each 50 wide, and an
    ''' auto-increment Nr as primary key. It has no boolean columns.
    ''' </summary>
    Private Sub MakeCampingPlaces()
        Try
            ReDim tempComp.Fields(3)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "CampingPlaces"
            tempComp.Fields(0).Name = "Name"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50
            tempComp.Fields(1).Name = "Nr"
            tempComp.Fields(1).Type = adInteger
            ' Columns are in alphabetical name order, so the key Nr sits in slot 1 between Name
            ' and Ort rather than first.
            tempComp.Fields(1).AuotoInc = True
            tempComp.Fields(2).Name = "Ort"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 50
            tempComp.Fields(3).Name = "Region"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 50
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a condition table with three parallel tiers, each made of a Days, a Description
    ''' and a Percent column, all keyed by a 2-wide Code.
    ''' </summary>
    Private Sub MakeConditions()
        Try
            ' Upper bound 9 gives ten columns: Code plus three tiers of three columns each, 1 + 3
            ' × 3 = 10.
            ReDim tempComp.Fields(9)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "Conditions"
            tempComp.Fields(0).Name = "Code"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 2
            tempComp.Fields(1).Name = "Days 1"
            tempComp.Fields(1).Type = adSmallInt
            tempComp.Fields(2).Name = "Days 2"
            tempComp.Fields(2).Type = adSmallInt
            tempComp.Fields(3).Name = "Days 3"
            tempComp.Fields(3).Type = adSmallInt
            tempComp.Fields(4).Name = "Description 1"
            tempComp.Fields(4).Type = adWChar
            ' At 250, the Description columns are the widest fixed-width text columns in this
            ' file.
            tempComp.Fields(4).Len = 250
            tempComp.Fields(5).Name = "Description 2"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 250
            tempComp.Fields(6).Name = "Description 3"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 250
            tempComp.Fields(7).Name = "Percent 1"
            tempComp.Fields(7).Type = 5
            tempComp.Fields(8).Name = "Percent 2"
            tempComp.Fields(8).Type = 5
            tempComp.Fields(9).Name = "Percent 3"
            tempComp.Fields(9).Type = 5
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Code"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes per-customer report settings. The primary key is composite over Cusnum, ReportType
    ''' and ReportNum. A separate NrKey index covers the auto-increment Nr, which here is not the
    ''' primary key.
    ''' </summary>
    Private Sub MakeCustDocument()
        Try
            ReDim tempComp.Fields(7)
            ReDim tempComp.Indexes(2)
            ReDim tempComp.Indexes(0).Fields(0)
            ' Indexes 1 and 2 each have three key columns, so their Fields arrays take upper bound
            ' 2.
            ReDim tempComp.Indexes(1).Fields(2)
            ReDim tempComp.Indexes(2).Fields(2)
            
            tempComp.Name = "CustDocument"
            tempComp.Fields(0).Name = "Copies"
            tempComp.Fields(0).Type = adSmallInt
            tempComp.Fields(1).Name = "Cusnum"
            tempComp.Fields(1).Type = adInteger
            tempComp.Fields(2).Name = "Default"
            tempComp.Fields(2).Type = adBoolean
            
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Default"
            
            tempComp.Fields(3).Name = "Kopien"
            tempComp.Fields(3).Type = adSmallInt
            tempComp.Fields(4).Name = "Nr"
            tempComp.Fields(4).Type = adInteger
            tempComp.Fields(4).AuotoInc = True
            tempComp.Fields(5).Name = "Originale"
            tempComp.Fields(5).Type = adSmallInt
            tempComp.Fields(6).Name = "ReportNum"
            tempComp.Fields(6).Type = adInteger
            tempComp.Fields(7).Name = "ReportType"
            tempComp.Fields(7).Type = adSmallInt
            tempComp.Indexes(0).Name = "NrKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(1).Name = "PrimaryKey"
            tempComp.Indexes(1).Fields(0).Name = "Cusnum"
            tempComp.Indexes(1).Fields(1).Name = "ReportType"
            tempComp.Indexes(1).Fields(2).Name = "ReportNum"
            ' A row is unique per customer, report type and report number, so two rows for the
            ' same customer and type can differ only in ReportNum.
            tempComp.Indexes(1).PrimaryKey = True
            tempComp.Indexes(2).Name = "SecondaryKey"
            tempComp.Indexes(2).Fields(0).Name = "Cusnum"
            tempComp.Indexes(2).Fields(1).Name = "ReportType"
            ' SecondaryKey ends with the Default flag, so within one customer and report type,
            ' rows are ordered by whether they are marked Default.
            tempComp.Indexes(2).Fields(2).Name = "Default"
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a budget table with a customer number, a from date and a to date, a budget amount
    ''' and an auto-increment Nr as primary key. No index covers BudCusnum.
    ''' </summary>
    Private Sub MakeCustomerBudget()
        Try
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "Customer Budget"
            tempComp.Fields(0).Name = "BudCusnum"
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(1).Name = "BudFDate"
            tempComp.Fields(1).Type = adDate
            tempComp.Fields(2).Name = "Budget"
            tempComp.Fields(2).Type = 5
            tempComp.Fields(3).Name = "BudTDate"
            tempComp.Fields(3).Type = adDate
            tempComp.Fields(4).Name = "Nr"
            tempComp.Fields(4).Type = adInteger
            tempComp.Fields(4).AuotoInc = True
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a header table keyed by Nr, with a document date, a supplier number and two long
    ''' text columns, FMessage and HMessage.
    ''' </summary>
    Private Sub MakeDefectiveHeader()
        Try
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)
            
            tempComp.Name = "DefectiveHeader"
            tempComp.Fields(0).Name = "DocDate"
            tempComp.Fields(0).Type = adDate
            tempComp.Fields(1).Name = "FMessage"
            ' adLongVarWChar columns get no Len, unlike the fixed-width adWChar columns.
            tempComp.Fields(1).Type = adLongVarWChar
            tempComp.Fields(2).Name = "HMessage"
            tempComp.Fields(2).Type = adLongVarWChar
            tempComp.Fields(3).Name = "Nr"
            ' AuotoInc is not set on this Nr, in contrast to the Nr key columns of the other
            ' tables in this file.
            tempComp.Fields(3).Type = adInteger
            tempComp.Fields(4).Name = "SuppNr"
            tempComp.Fields(4).Type = adInteger
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            tempComp.SetDefault = False
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Describes a 24-column table of defective items, keyed by an auto-increment Nr, with a second
    ''' index on SerialNr and Status together. Its two boolean columns, Included and ItemOK, are
    ''' added to BitDefault as they are declared.
    ''' </summary>
    Private Sub MakeDefectiveItem()
        Try
            ' Upper bound 23 gives 24 columns, slots 0 to 23, in alphabetical name order.
            ReDim tempComp.Fields(23)
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(1)
            
            tempComp.Name = "DefectiveItem"
            tempComp.Fields(0).Name = "Add Date"
            tempComp.Fields(0).Type = adDate
            tempComp.Fields(1).Name = "Amount"
            tempComp.Fields(1).Type = 5
            tempComp.Fields(2).Name = "CustNr"
            tempComp.Fields(2).Type = adInteger
            tempComp.Fields(3).Name = "Date Customer"
            tempComp.Fields(3).Type = adDate
            tempComp.Fields(4).Name = "Date Entered"
            tempComp.Fields(4).Type = adDate
            tempComp.Fields(5).Name = "Date Germany"
            tempComp.Fields(5).Type = adDate
            tempComp.Fields(6).Name = "Defect"
            tempComp.Fields(6).Type = adLongVarWChar
            tempComp.Fields(7).Name = "Delivery Date"
            tempComp.Fields(7).Type = adDate
            tempComp.Fields(8).Name = "DelNoteNum"
            tempComp.Fields(8).Type = adInteger
            tempComp.Fields(9).Name = "ExchRate"
            tempComp.Fields(9).Type = 5
            tempComp.Fields(10).Name = "Included"
            tempComp.Fields(10).Type = adBoolean
            
            ' First BitDefault entry. ReDim Preserve to upper bound 0 cuts any longer list left by
            ' an earlier builder down to one slot.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Included"
            
            tempComp.Fields(11).Name = "InternalOrdNr"
            tempComp.Fields(11).Type = adInteger
            tempComp.Fields(12).Name = "InvoiceNum"
            tempComp.Fields(12).Type = adInteger
            tempComp.Fields(13).Name = "ItemDesc"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 100
            tempComp.Fields(14).Name = "ItemDescEx"
            tempComp.Fields(14).Type = adLongVarWChar
            tempComp.Fields(15).Name = "ItemNr"
            tempComp.Fields(15).Type = adWChar
            tempComp.Fields(15).Len = 30
            tempComp.Fields(16).Name = "ItemOK"
            tempComp.Fields(16).Type = adBoolean
            
            ' Growing to upper bound 1 keeps Included in slot 0 and adds ItemOK in slot 1.
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "ItemOK"
            
            tempComp.Fields(17).Name = "Nr"
            tempComp.Fields(17).Type = adInteger
            tempComp.Fields(17).AuotoInc = True
            tempComp.Fields(18).Name = "OrderNr"
            tempComp.Fields(18).Type = adWChar
            tempComp.Fields(18).Len = 30
            tempComp.Fields(19).Name = "Quantity"
            tempComp.Fields(19).Type = 5
            tempComp.Fields(20).Name = "SDelNoteNum"
            tempComp.Fields(20).Type = adInteger
            tempComp.Fields(21).Name = "SerialNr"
            tempComp.Fields(21).Type = adWChar
            tempComp.Fields(21).Len = 30
            tempComp.Fields(22).Name = "SInvoiceNum"
            tempComp.Fields(22).Type = adInteger
            tempComp.Fields(23).Name = "Status"
            tempComp.Fields(23).Type = adInteger
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True
            ' Two-column key in the order SerialNr, then Status, which matches the Fields(1)
            ' sizing made at the start.
            tempComp.Indexes(1).Name = "SerialStatusKey"
            tempComp.Indexes(1).Fields(0).Name = "SerialNr"
            tempComp.Indexes(1).Fields(1).Name = "Status"
            ' True because Included and ItemOK were listed in BitDefault.
            tempComp.SetDefault = True
            
        Catch excep As Exception
            
        End Try
        
    End Sub
    
End Class
