' Fills in in-memory table definitions for a stock module. Each definition is a table name, its
' fields with type codes and lengths, its indexes, a primary-key flag and a SetDefault flag. The
' first seven routines each fill their own class-level descriptor. Every routine from MakeSTK_Com1
' onward writes into the single shared descriptor tempComp, replacing its arrays and name, so a
' caller has to use tempComp's contents before calling the next of those routines. No routine
' returns a status; errors are swallowed by an empty Catch or by On Error Resume Next, which can
' leave a descriptor partly filled.
Option Strict Off
Option Explicit On
Imports melraNo.innGlobal


Partial Public Class ctStocks
	
	'eBay Standard-Text
	'eBay Auktion
	'Ricardo
	'Filialen
	'Einkaufspreise in verschiedenen Währungen
	
    Private Sub MakeLog_MLI002()
        ' Builds the log descriptor: six fields keyed by order number, with before and after
        ' status values, remarks, a user name and a date. The empty Catch means an exception
        ' partway through leaves Log_MLI002 half-built, and the caller gets no sign of it.
        Try
            ' Visual Basic array bounds are upper indices, so New FieldType(5) {} gives six slots,
            ' 0 through 5, one for each field assigned below. Adding a field means raising this
            ' bound first, or the new index throws.
            Log_MLI002.Fields = New FieldType(5) {}
            Log_MLI002.Indexes = New IndexType(0) {}

            ' The index gets its own field array with one slot, because OrdKey covers the single
            ' column OrderNr.
            Log_MLI002.Indexes(0).Fields = New FieldType(0) {}

            Log_MLI002.Name = "Log_MLI002"

            Log_MLI002.Fields(0).Name = "OrderNr"
            Log_MLI002.Fields(0).Type = 3

            Log_MLI002.Fields(1).Name = "StatusFrom"
            Log_MLI002.Fields(1).Type = 3

            Log_MLI002.Fields(2).Name = "StatusTo"
            Log_MLI002.Fields(2).Type = 3

            Log_MLI002.Fields(3).Name = "Remarks"
            ' Long-text fields get no Len here. In this file every adWChar field is given a Len
            ' and the adLongVarWChar fields are not.
            Log_MLI002.Fields(3).Type = adLongVarWChar

            Log_MLI002.Fields(4).Name = "User"
            Log_MLI002.Fields(4).Type = adWChar
            Log_MLI002.Fields(4).Len = 20

            Log_MLI002.Fields(5).Name = "DateDone"
            Log_MLI002.Fields(5).Type = 7

            ' OrdKey is never flagged PrimaryKey here, unlike the keys in MakeMLIStandardText and
            ' later routines, so the flag keeps whatever value the new IndexType slot started
            ' with.
            Log_MLI002.Indexes(0).Name = "OrdKey"
            Log_MLI002.Indexes(0).Fields(0).Name = "OrderNr"

            ' Only this descriptor and MLIStandardText set SetDefault to True in this file; every
            ' other routine sets it to False.
            Log_MLI002.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub
	'Standard-Text
    Private Sub MakeMLIStandardText()
        ' Describes a three-field text table. Its Nr column is generated by AuotoInc and serves as
        ' the primary key, and each row pairs a long text with a 30-character article number.
        Try
            MLIStandardText.Fields = New FieldType(2) {}
            MLIStandardText.Indexes = New IndexType(0) {}

            MLIStandardText.Indexes(0).Fields = New FieldType(0) {}

            MLIStandardText.Name = "MLIStandardText"

            MLIStandardText.Fields(0).Name = "Nr"
            MLIStandardText.Fields(0).Type = 3
            ' With AuotoInc set, Nr gets its values from the table itself rather than from
            ' inserted data, which is why it can act as the primary key.
            MLIStandardText.Fields(0).AuotoInc = True

            MLIStandardText.Fields(1).Name = "SText"
            MLIStandardText.Fields(1).Type = adLongVarWChar

            MLIStandardText.Fields(2).Name = "Artnum"
            MLIStandardText.Fields(2).Type = adWChar
            MLIStandardText.Fields(2).Len = 30

            MLIStandardText.Indexes(0).Name = "PrimaryKey"
            MLIStandardText.Indexes(0).Fields(0).Name = "Nr"

            MLIStandardText.Indexes(0).PrimaryKey = True

            MLIStandardText.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub
	'eBay Daten
    Private Sub MakeMLIebay()
        ' Describes fifteen per-article columns: list type, condition, duration, email, category,
        ' four numeric amounts, four Boolean flags, a 5-character marker and the article number.
        ' Only one index slot is allocated, and none of its members are set in this routine.
        Try
            MLIebay.Fields = New FieldType(14) {}
            MLIebay.Indexes = New IndexType(0) {}

            MLIebay.Name = "MLIebay"

            MLIebay.Fields(0).Name = "ArtebayListType"
            MLIebay.Fields(0).Type = 3

            MLIebay.Fields(1).Name = "ArtebayCondi"
            MLIebay.Fields(1).Type = 3

            MLIebay.Fields(2).Name = "ArtebayDur"
            MLIebay.Fields(2).Type = adWChar
            MLIebay.Fields(2).Len = 50

            MLIebay.Fields(3).Name = "ArtebayEmail"
            MLIebay.Fields(3).Type = adWChar
            MLIebay.Fields(3).Len = 150

            MLIebay.Fields(4).Name = "ArtebayCatID"
            MLIebay.Fields(4).Type = 3

            MLIebay.Fields(5).Name = "ArtebayBIN"
            MLIebay.Fields(5).Type = 5

            MLIebay.Fields(6).Name = "ArtebayQty"
            MLIebay.Fields(6).Type = 5

            MLIebay.Fields(7).Name = "ArtebayStartPrice"
            MLIebay.Fields(7).Type = 5

            MLIebay.Fields(8).Name = "ArtebayResPrice"
            MLIebay.Fields(8).Type = 5

            MLIebay.Fields(9).Name = "ArtebayBold"
            MLIebay.Fields(9).Type = adBoolean

            ' BitDefault is grown by one entry right after each Boolean field, and ReDim Preserve
            ' keeps the entries already there. After ArtebayBold the upper bound is 0, so the
            ' array tracks the Boolean fields declared so far.
            ReDim Preserve MLIebay.BitDefault(0)

            MLIebay.Fields(10).Name = "ArtebayHighLight"
            MLIebay.Fields(10).Type = adBoolean

            ReDim Preserve MLIebay.BitDefault(1)

            MLIebay.Fields(11).Name = "ArtebayFeatured"
            MLIebay.Fields(11).Type = adBoolean

            ReDim Preserve MLIebay.BitDefault(2)

            MLIebay.Fields(12).Name = "ArtebayBorder"
            MLIebay.Fields(12).Type = adBoolean

            ' After the fourth Boolean field, ArtebayBorder, the upper bound is 3, giving four
            ' BitDefault entries. No values are written to them here.
            ReDim Preserve MLIebay.BitDefault(3)

            ' The 5-character field named ebay and the Artnum field that follows are the only
            ' non-prefixed columns in this descriptor.
            MLIebay.Fields(13).Name = "ebay"
            MLIebay.Fields(13).Type = adWChar
            MLIebay.Fields(13).Len = 5

            MLIebay.Fields(14).Name = "Artnum"
            MLIebay.Fields(14).Type = adWChar
            MLIebay.Fields(14).Len = 30

            MLIebay.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
	'Ricardo-Daten
    Private Sub MakeMLIRicardo()
        ' Has the same layout as MakeMLIebay with the prefix ArtRic instead of Artebay, plus a
        ' sixteenth field. That is why the field array bound is 15 here instead of 14.
        Try
            MLIRicardo.Fields = New FieldType(15) {}
            MLIRicardo.Indexes = New IndexType(0) {}

            MLIRicardo.Name = "MLIRicardo"

            MLIRicardo.Fields(0).Name = "ArtRicListType"
            MLIRicardo.Fields(0).Type = 3

            MLIRicardo.Fields(1).Name = "ArtRicCondi"
            MLIRicardo.Fields(1).Type = 3

            MLIRicardo.Fields(2).Name = "ArtRicDur"
            MLIRicardo.Fields(2).Type = adWChar
            MLIRicardo.Fields(2).Len = 50

            MLIRicardo.Fields(3).Name = "ArtRicEmail"
            MLIRicardo.Fields(3).Type = adWChar
            MLIRicardo.Fields(3).Len = 150

            MLIRicardo.Fields(4).Name = "ArtRicCatID"
            MLIRicardo.Fields(4).Type = 3

            MLIRicardo.Fields(5).Name = "ArtRicBIN"
            MLIRicardo.Fields(5).Type = 5

            MLIRicardo.Fields(6).Name = "ArtRicQty"
            MLIRicardo.Fields(6).Type = 5

            MLIRicardo.Fields(7).Name = "ArtRicStartPrice"
            MLIRicardo.Fields(7).Type = 5

            MLIRicardo.Fields(8).Name = "ArtRicResPrice"
            MLIRicardo.Fields(8).Type = 5

            MLIRicardo.Fields(9).Name = "ArtRicBold"
            MLIRicardo.Fields(9).Type = adBoolean

            ' Uses the same BitDefault growth as the eBay descriptor: one ReDim Preserve per
            ' Boolean field, ending at upper bound 3 after ArtRicBorder.
            ReDim Preserve MLIRicardo.BitDefault(0)

            MLIRicardo.Fields(10).Name = "ArtRicHighLight"
            MLIRicardo.Fields(10).Type = adBoolean

            ReDim Preserve MLIRicardo.BitDefault(1)

            MLIRicardo.Fields(11).Name = "ArtRicFeatured"
            MLIRicardo.Fields(11).Type = adBoolean

            ReDim Preserve MLIRicardo.BitDefault(2)

            MLIRicardo.Fields(12).Name = "ArtRicBorder"
            MLIRicardo.Fields(12).Type = adBoolean

            ReDim Preserve MLIRicardo.BitDefault(3)

            MLIRicardo.Fields(13).Name = "Ricardo"
            MLIRicardo.Fields(13).Type = adWChar
            MLIRicardo.Fields(13).Len = 5

            MLIRicardo.Fields(14).Name = "Artnum"
            MLIRicardo.Fields(14).Type = adWChar
            MLIRicardo.Fields(14).Len = 30

            ' This 250-character description is the only column the Ricardo descriptor has that
            ' the eBay one lacks.
            MLIRicardo.Fields(15).Name = "ArtRicDescription"
            MLIRicardo.Fields(15).Type = adWChar
            MLIRicardo.Fields(15).Len = 250

            MLIRicardo.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
	'Filialen - MLIBranch
    Private Sub MakeMLIBranch()
        ' Describes per-location stock figures for an article: a location number, the article
        ' number and three numeric quantities. Rows are keyed by the pair of location and article.
        Try
            MLIBranch.Fields = New FieldType(4) {}
            MLIBranch.Indexes = New IndexType(0) {}

            ' Two index field slots, because the primary key covers two columns.
            MLIBranch.Indexes(0).Fields = New FieldType(1) {}

            MLIBranch.Name = "MLIBranch"

            MLIBranch.Fields(0).Name = "Location"
            MLIBranch.Fields(0).Type = 3

            MLIBranch.Fields(1).Name = "ArtnumL"
            MLIBranch.Fields(1).Type = adWChar
            MLIBranch.Fields(1).Len = 30

            MLIBranch.Fields(2).Name = "ArtqtyonorderL"
            MLIBranch.Fields(2).Type = 5

            MLIBranch.Fields(3).Name = "ArtminstockL"
            MLIBranch.Fields(3).Type = 5

            MLIBranch.Fields(4).Name = "ArtminorderL"
            MLIBranch.Fields(4).Type = 5

            MLIBranch.Indexes(0).Name = "ArtnumLocKey"
            MLIBranch.Indexes(0).Fields(0).Name = "Location"
            MLIBranch.Indexes(0).Fields(1).Name = "ArtnumL"
            ' The key is composite, so the same ArtnumL may appear once per Location. For example,
            ' article A at location 1 and at location 2 are two distinct rows, while a second A at
            ' location 1 collides with the first.
            MLIBranch.Indexes(0).PrimaryKey = True

            MLIBranch.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
	'Einkaufspreise in verschiedenen Währungen
    Private Sub MakeMLIPurchPrice()
        ' Describes nineteen purchase-price columns per article. There are three quantity tiers,
        ' each with a foreign-currency price, a purchase price and a final price, plus an exchange
        ' rate and its date. It also holds transport and labour amounts, and labour has a
        ' 3-character currency code.
        Try
            MLIPurchPrice.Fields = New FieldType(18) {}
            MLIPurchPrice.Indexes = New IndexType(0) {}

            ' One index field slot, for the single-column ArtnumKey below.
            MLIPurchPrice.Indexes(0).Fields = New FieldType(0) {}

            MLIPurchPrice.Name = "MLIPurchPrice"

            MLIPurchPrice.Fields(0).Name = "Artnum"
            MLIPurchPrice.Fields(0).Type = adWChar
            MLIPurchPrice.Fields(0).Len = 30

            MLIPurchPrice.Fields(1).Name = "Artqty1"
            MLIPurchPrice.Fields(1).Type = 5

            MLIPurchPrice.Fields(2).Name = "Artqty2"
            MLIPurchPrice.Fields(2).Type = 5

            MLIPurchPrice.Fields(3).Name = "Artqty3"
            MLIPurchPrice.Fields(3).Type = 5

            MLIPurchPrice.Fields(4).Name = "Artpricefc1"
            MLIPurchPrice.Fields(4).Type = 5

            MLIPurchPrice.Fields(5).Name = "Artpricefc2"
            MLIPurchPrice.Fields(5).Type = 5

            MLIPurchPrice.Fields(6).Name = "Artpricefc3"
            MLIPurchPrice.Fields(6).Type = 5

            MLIPurchPrice.Fields(7).Name = "Artexchrate"
            MLIPurchPrice.Fields(7).Type = 5

            MLIPurchPrice.Fields(8).Name = "Artexchdate"
            MLIPurchPrice.Fields(8).Type = 7

            MLIPurchPrice.Fields(9).Name = "Artpurprice1"
            MLIPurchPrice.Fields(9).Type = 5

            MLIPurchPrice.Fields(10).Name = "Artpurprice2"
            MLIPurchPrice.Fields(10).Type = 5

            MLIPurchPrice.Fields(11).Name = "Artpurprice3"
            MLIPurchPrice.Fields(11).Type = 5

            MLIPurchPrice.Fields(12).Name = "Arttranspo"
            MLIPurchPrice.Fields(12).Type = 5

            MLIPurchPrice.Fields(13).Name = "Artarbeit"
            MLIPurchPrice.Fields(13).Type = 5

            MLIPurchPrice.Fields(14).Name = "Artarbeitfc"
            MLIPurchPrice.Fields(14).Type = 5

            MLIPurchPrice.Fields(15).Name = "Artarbeitcur"
            MLIPurchPrice.Fields(15).Type = adWChar
            ' The labour currency is stored as text capped at three characters, while every amount
            ' in this table uses type code 5.
            MLIPurchPrice.Fields(15).Len = 3

            MLIPurchPrice.Fields(16).Name = "Artpurfinal1"
            MLIPurchPrice.Fields(16).Type = 5

            MLIPurchPrice.Fields(17).Name = "Artpurfinal2"
            MLIPurchPrice.Fields(17).Type = 5

            MLIPurchPrice.Fields(18).Name = "Artpurfinal3"
            MLIPurchPrice.Fields(18).Type = 5

            ' ArtnumKey covers Artnum but is not flagged PrimaryKey in this routine.
            MLIPurchPrice.Indexes(0).Name = "ArtnumKey"
            MLIPurchPrice.Indexes(0).Fields(0).Name = "Artnum"

            MLIPurchPrice.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
	'Optinal Items - MLIOptionalItems
    Private Sub MakeMLIOptionalItems()
        ' Describes pairs of article numbers, each 30 characters: a main article and an optional
        ' one. The rows are identified only by the AuotoInc Nr, so the same pair can be stored
        ' more than once.
        Try
            MLIOptionalItems.Fields = New FieldType(2) {}
            MLIOptionalItems.Indexes = New IndexType(0) {}

            MLIOptionalItems.Indexes(0).Fields = New FieldType(0) {}

            MLIOptionalItems.Name = "MLIOptionalItems"

            MLIOptionalItems.Fields(0).Name = "Nr"
            MLIOptionalItems.Fields(0).Type = 3
            MLIOptionalItems.Fields(0).AuotoInc = True

            MLIOptionalItems.Fields(1).Name = "Artnummain"
            MLIOptionalItems.Fields(1).Type = adWChar
            MLIOptionalItems.Fields(1).Len = 30

            MLIOptionalItems.Fields(2).Name = "Artnumopt"
            MLIOptionalItems.Fields(2).Type = adWChar
            MLIOptionalItems.Fields(2).Len = 30

            MLIOptionalItems.Indexes(0).Name = "PrimaryKey"
            MLIOptionalItems.Indexes(0).Fields(0).Name = "Nr"

            MLIOptionalItems.Indexes(0).PrimaryKey = True

            MLIOptionalItems.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' From this routine on, every builder writes into the shared tempComp instead of a dedicated
    ''' descriptor. Calling a second builder before tempComp has been used discards the first
    ''' table's definition.
    ''' </summary>
    Private Sub MakeSTK_Com1()
        ' On Error Resume Next makes a failing statement fall through to the next one. A fault in,
        ' say, the index allocation still lets the name and fields be set, which can leave the
        ' descriptor inconsistent.
        On Error Resume Next
        ' Each builder replaces Fields and Indexes with fresh arrays rather than editing them.
        ' Nothing from the previous tempComp contents survives in these two arrays.
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com1"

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
    ''' Identical to MakeSTK_Com1 except for the table name. Each STK_Com table is a lookup of a
    ''' 50-character Code primary key and a 150-character Text.
    ''' </summary>
    Private Sub MakeSTK_Com2()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com2"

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
    Private Sub MakeSTK_Com3()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com3"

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
    Private Sub MakeSTK_Com4()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com4"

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
    Private Sub MakeSTK_Com5()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com5"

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
    ''' Another Code/Text lookup with the same widths and key. Only the name STK_Com6 is different.
    ''' </summary>
    Private Sub MakeSTK_Com6()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com6"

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
    Private Sub MakeSTK_Com7()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com7"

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
    Private Sub MakeSTK_Com8()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com8"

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
    Private Sub MakeSTK_Com9()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com9"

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
    ''' This is the last of the ten STK_Com builders, numbered 1 through 10. A change to the column
    ''' widths or key of one of them has to be repeated in each of the others to keep them alike.
    ''' </summary>
    Private Sub MakeSTK_Com10()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "STK_Com10"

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
    ''' Describes a category list keyed by an AuotoInc Nr, with a 200-character Text.
    ''' </summary>
    Private Sub MakeMLICICategoriesP()
        On Error Resume Next
        tempComp.Fields = New FieldType(1) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLICICategoriesP"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = 3
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"

        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub
    ''' <summary>
    ''' Describes a second category list keyed by a 5-character Code. Its three field slots, bound
    ''' 2, hold the code, the text and PLinkNr.
    ''' </summary>
    Private Sub MakeMLICICategoriesC()
        On Error Resume Next
        tempComp.Fields = New FieldType(2) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLICICategoriesC"

        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 5

        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        ' PLinkNr uses type code 3, the same as the Nr key built in MakeMLICICategoriesP.
        tempComp.Fields(2).Name = "PLinkNr"
        tempComp.Fields(2).Type = 3

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"

        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub
    ''' <summary>
    ''' Describes image rows. Each has an AuotoInc Nr primary key, an article number, a long-text
    ''' Path and a Sort number, and several rows may share one article.
    ''' </summary>
    Private Sub MakeMLIImages()
        On Error Resume Next
        tempComp.Fields = New FieldType(3) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLIImages"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = 3
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Artnum"
        ' Artnum is 50 characters here, while the other descriptors in this file give Artnum 30.
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 50

        tempComp.Fields(2).Name = "Path"
        tempComp.Fields(2).Type = adLongVarWChar

        ' Sort is a plain type-code-3 column with no index, so any ordering by it depends on the
        ' queries that read it.
        tempComp.Fields(3).Name = "Sort"
        tempComp.Fields(3).Type = 3

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"

        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub
    ''' <summary>
    ''' Describes links between a main item and a linked item, each 30 characters, with a
    ''' CodeSequence text. It is the only builder here that declares two indexes.
    ''' </summary>
    Private Sub MakeMLIMainLinkCpyItem()
        On Error Resume Next
        tempComp.Fields = New FieldType(3) {}
        ' IndexType(1) gives two index slots: the primary key on Nr and a secondary key on the
        ' item pair.
        tempComp.Indexes = New IndexType(1) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Indexes(1).Fields = New FieldType(1) {}

        tempComp.Name = "MLIMainLinkCpyItem"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = 3
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "MainItem"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "LinkItem"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 30

        tempComp.Fields(3).Name = "CodeSequence"
        tempComp.Fields(3).Type = adWChar
        ' The CodeSequence width depends on g_nDatabaseType. A value of 0 gives 255 characters,
        ' and any other value, such as 1, gives 500.
        If g_nDatabaseType = 0 Then
            tempComp.Fields(3).Len = 255
        Else
            tempComp.Fields(3).Len = 500
        End If

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"

        tempComp.Indexes(0).PrimaryKey = True

        ' MainLinkKey spans MainItem and LinkItem in that order, which is why its field array was
        ' allocated with two slots.
        tempComp.Indexes(1).Name = "MainLinkKey"
        tempComp.Indexes(1).Fields(0).Name = "MainItem"
        tempComp.Indexes(1).Fields(1).Name = "LinkItem"

        ' MainLinkKey is set to PrimaryKey False, so it does not replace Nr as the row identity.
        tempComp.Indexes(1).PrimaryKey = False

        tempComp.SetDefault = False

    End Sub
    ''' <summary>
    ''' Describes option rows. Each has an AuotoInc Nr primary key, a 10-character group number and
    ''' a type-code-3 Option value, and it overwrites tempComp like the other shared-descriptor
    ''' builders.
    ''' </summary>
    Private Sub MakeMLI007_Options()
        On Error Resume Next
        tempComp.Fields = New FieldType(2) {}
        tempComp.Indexes = New IndexType(0) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLI007_Options"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = 3
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Grpnum"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 10

        tempComp.Fields(2).Name = "Option"
        tempComp.Fields(2).Type = 3

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"

        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

End Class
