Option Strict Off
Option Explicit On

Imports melraNo

Partial Public Class ctStocks

    ''' <summary>
    ''' Fills the tempComp description in place: it sizes the Fields, Indexes and BitDefault arrays,
    ''' names the table MLIOperationList, gives each of the 22 fields a name, a type and, for text,
    ''' a length, and then defines a single-field primary key. Every Make method in this file
    ''' follows the same order, sizing each array before it assigns any slot, because writing to a
    ''' slot past an array's bound throws and ends the method at the Catch.
    ''' </summary>
    Private Sub MakeMLIOperationList()

        ' An exception is caught and dropped, leaving tempComp with whatever was assigned before
        ' the failing step.
        Try

            With tempComp
                ' These are upper bounds, not counts. Fields(21) gives 22 slots, 0 to 21, and
                ' every slot is assigned below, so adding a column means raising this bound.
                ReDim .Fields(21)
                ' One index slot, Indexes(0), which is filled further down as the primary key on
                ' OpNr.
                ReDim .Indexes(0)
                ' BitDefault gets one slot, but this method writes nothing into it;
                ' MakeMLIEbayCategories is the only method here that puts a field name into
                ' BitDefault(0).
                ReDim .BitDefault(0)

                ' This must come after ReDim .Indexes. ReDim without Preserve creates fresh index
                ' entries, so any Fields array sized before it would be lost.
                ReDim .Indexes(0).Fields(0)

                .Name = "MLIOperationList"

                .Fields(0).Name = "OpNr"
                ' Integer columns in this file use DAO.DataTypeEnum.dbInteger. Double and date
                ' columns use ADODB.DataTypeEnum, and text and boolean columns use the bare
                ' adWChar, adLongVarWChar and adBoolean constants. A new column should take the
                ' same constant as an existing column of its kind.
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger

                .Fields(1).Name = "Artnum"
                .Fields(1).Type = adWChar
                ' Artnum is 30 characters here and in every article-number field in this file
                ' (MLIebayImage, MLIRicardoImage, MLILinkItems, PriceHistory), so values copied
                ' between tables fit.
                .Fields(1).Len = 30

                .Fields(2).Name = "Supnum"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger

                ' The limits are OpDesc 150, OpMachine 50, OpDevPlace 100 and OpDevTime 20, and
                ' they cap the text each column holds. OpDevTime is stored as text, not as a date
                ' or a number.
                .Fields(3).Name = "OpDesc"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 150
                .Fields(4).Name = "OpMachine"
                .Fields(4).Type = adWChar
                .Fields(4).Len = 50
                .Fields(5).Name = "OpDevPlace"
                .Fields(5).Type = adWChar
                .Fields(5).Len = 100
                .Fields(6).Name = "OpDevTime"
                .Fields(6).Type = adWChar
                .Fields(6).Len = 20
                .Fields(7).Name = "OpProg"
                ' OpProg through OpPrice, Fields(7) to Fields(19), are thirteen adDouble columns
                ' with no Len, since a numeric type carries its own size.
                .Fields(7).Type = ADODB.DataTypeEnum.adDouble
                .Fields(8).Name = "OpEinrich"
                .Fields(8).Type = ADODB.DataTypeEnum.adDouble
                .Fields(9).Name = "OpLauf"
                .Fields(9).Type = ADODB.DataTypeEnum.adDouble
                .Fields(10).Name = "OpTotal"
                .Fields(10).Type = ADODB.DataTypeEnum.adDouble

                .Fields(11).Name = "OpIniStamm"
                .Fields(11).Type = ADODB.DataTypeEnum.adDouble
                .Fields(12).Name = "OpIniMan"
                .Fields(12).Type = ADODB.DataTypeEnum.adDouble
                .Fields(13).Name = "OpEinrichStamm"
                .Fields(13).Type = ADODB.DataTypeEnum.adDouble
                .Fields(14).Name = "OpEinrichMan"
                .Fields(14).Type = ADODB.DataTypeEnum.adDouble
                .Fields(15).Name = "OpStuckStamm"
                .Fields(15).Type = ADODB.DataTypeEnum.adDouble
                .Fields(16).Name = "OpStuckMan"
                .Fields(16).Type = ADODB.DataTypeEnum.adDouble
                .Fields(17).Name = "OpTranStamm"
                .Fields(17).Type = ADODB.DataTypeEnum.adDouble
                .Fields(18).Name = "OpTranMan"
                .Fields(18).Type = ADODB.DataTypeEnum.adDouble
                .Fields(19).Name = "OpPrice"
                .Fields(19).Type = ADODB.DataTypeEnum.adDouble
                .Fields(20).Name = "OpBarcode"
                .Fields(20).Type = adWChar
                .Fields(20).Len = 100

                ' OpChecked is a 100-character text column, not adBoolean, so it holds text rather
                ' than a flag and needs no BitDefault entry.
                .Fields(21).Name = "OpChecked"
                .Fields(21).Type = adWChar
                .Fields(21).Len = 100

                ' OpNr is the only key field and is not marked AuotoInc, so each row's OpNr must
                ' be supplied and be unique across all articles.
                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "OpNr"
                .Indexes(0).PrimaryKey = True

                ' Every Make method in this file ends by setting SetDefault to False on its
                ' description.
                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Describes MLIebayImage as four columns, Nr, ImagePath, Sort and Artnum, with a primary key
    ''' on Nr. Sort is a plain integer with no index and no AuotoInc, so its values come from
    ''' whatever writes the rows.
    ''' </summary>
    Private Sub MakeMLIebayImage()

        Try

            With MLIebayImage
                ReDim .Fields(3)
                ReDim .Indexes(0)
                ' As in MakeMLIOperationList, BitDefault is sized to one slot and left unassigned.
                ReDim .BitDefault(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLIebayImage"

                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                ' Nr is generated and is the key. Artnum has no index, so one article can have
                ' many image rows.
                .Fields(0).AuotoInc = True

                .Fields(1).Name = "ImagePath"
                ' No Len is set, since adLongVarWChar is long Unicode text rather than a
                ' fixed-limit adWChar field.
                .Fields(1).Type = adLongVarWChar

                .Fields(2).Name = "Sort"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger

                .Fields(3).Name = "Artnum"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 30

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds MLIRicardoImage with the same steps as MakeMLIebayImage. Only the With target and the
    ''' Name differ, so a column change made to one image table has to be repeated in the other to
    ''' keep the two alike.
    ''' </summary>
    Private Sub MakeMLIRicardoImage()

        Try

            With MLIRicardoImage
                ReDim .Fields(3)
                ReDim .Indexes(0)
                ReDim .BitDefault(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLIRicardoImage"

                ' This table has the same fields, types and lengths as MLIebayImage.
                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True

                .Fields(1).Name = "ImagePath"
                .Fields(1).Type = adLongVarWChar

                .Fields(2).Name = "Sort"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger

                .Fields(3).Name = "Artnum"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 30

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes MLIRicCategories as four columns, CategoryID, CategoryName, Level and ParentID,
    ''' with no index at all.
    ''' </summary>
    Private Sub MakeMLIRicCategories()

        Try

            With MLIRicCategories
                ReDim .Fields(3)
                ' No index: the key named a column Nr that the table lacks, so Jet never made it.
                ReDim .Indexes(-1)
                ReDim .BitDefault(0)

                ' ReDim .Indexes(-1) leaves a zero-length array rather than Nothing, so code that
                ' walks Indexes finds no entries. For the same reason no ReDim .Indexes(0).Fields
                ' follows, because Indexes(0) does not exist here and touching it would throw.
                .Name = "MLIRicCategories"

                ' CategoryID has no AuotoInc and no key, so this description does not stop two
                ' rows from sharing a CategoryID. ParentID is likewise an unindexed integer.
                .Fields(0).Name = "CategoryID"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(1).Name = "CategoryName"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 150

                .Fields(2).Name = "Level"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger

                .Fields(3).Name = "ParentID"
                .Fields(3).Type = DAO.DataTypeEnum.dbInteger

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes MLILinkSupplier as a generated Nr key plus two integer columns, CompSup and
    ''' LinkSup. Only Nr is indexed, so the same CompSup and LinkSup pair can appear in more than
    ''' one row.
    ''' </summary>
    Private Sub MakeMLILinkSupplier()

        Try

            With MLILinkSupplier
                ReDim .Fields(2)
                ReDim .Indexes(0)
                ReDim .BitDefault(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLILinkSupplier"

                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True

                .Fields(1).Name = "CompSup"
                .Fields(1).Type = DAO.DataTypeEnum.dbInteger

                .Fields(2).Name = "LinkSup"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes MLIPrefix as a generated Nr key and a single Artprefix text column of at most 10
    ''' characters. Artprefix has no index, so this description does not block duplicate prefixes.
    ''' </summary>
    Private Sub MakeMLIPrefix()

        Try

            With MLIPrefix
                ReDim .Fields(1)
                ReDim .Indexes(0)
                ReDim .BitDefault(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLIPrefix"

                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True

                .Fields(1).Name = "Artprefix"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 10

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes MLIEbayCategories, the only table in this file that names a column in BitDefault.
    ''' Level is first in column order even though Nr is the key.
    ''' </summary>
    Private Sub MakeMLIEbayCategories()

        Try

            With MLIEbayCategories
                ReDim .Fields(4)
                ReDim .Indexes(0)
                ReDim .BitDefault(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLIEbayCategories"

                .Fields(0).Name = "Level"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                ' Nr is the key but not AuotoInc, so category numbers come from the loaded data,
                ' not the database. ParentNr has no index.
                .Fields(1).Name = "Nr"
                .Fields(1).Type = DAO.DataTypeEnum.dbInteger
                .Fields(2).Name = "ParentNr"
                .Fields(2).Type = DAO.DataTypeEnum.dbInteger
                .Fields(3).Name = "Name"
                .Fields(3).Type = adWChar
                .Fields(3).Len = 150
                .Fields(4).Name = "LeafCategory"
                .Fields(4).Type = adBoolean
                ' This repeats Fields(4).Name as a string, so renaming LeafCategory means changing
                ' both places.
                .BitDefault(0) = "LeafCategory"


                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes MLImport as a generated Nr key with sName and sValue columns. This method and the
    ''' five after it do not ReDim BitDefault, so their descriptions keep whatever BitDefault held
    ''' before the call.
    ''' </summary>
    Private Sub MakeMLImport()

        Try

            With MLImport
                ReDim .Fields(2)
                ReDim .Indexes(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLImport"

                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True
                ' sName is capped at 250 characters, while sValue has no length because it is
                ' adLongVarWChar.
                .Fields(1).Name = "sName"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 250

                .Fields(2).Name = "sValue"
                .Fields(2).Type = adLongVarWChar

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True


                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Describes MLILinkItems: a generated Nr key, the text columns Artnummain and Artnumlink at 30
    ''' characters each like every Artnum column in this file, a quantity and two flags.
    ''' </summary>
    Private Sub MakeMLILinkItems()

        Try

            With MLILinkItems
                ReDim .Fields(5)
                ReDim .Indexes(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "MLILinkItems"

                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "Artnummain"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 30

                .Fields(2).Name = "Artnumlink"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 30

                ' Artlinkqty is a Double, so fractional link quantities fit.
                .Fields(3).Name = "Artlinkqty"
                .Fields(3).Type = ADODB.DataTypeEnum.adDouble
                ' Artlinkdefault and Artposlinkoption are adBoolean, but no BitDefault entry names
                ' them, unlike LeafCategory in MLIEbayCategories.
                .Fields(4).Name = "Artlinkdefault"
                .Fields(4).Type = adBoolean
                .Fields(5).Name = "Artposlinkoption"
                .Fields(5).Type = adBoolean

                ' Only Nr is indexed, so neither Artnummain nor Artnumlink is keyed, and the same
                ' pair may appear in more than one row.
                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "Nr"
                .Indexes(0).PrimaryKey = True


                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes XMLISOCodes as two text columns, Code at 5 characters and Description at 255.
    ''' Unlike most tables here, it has no Nr column and no AuotoInc field.
    ''' </summary>
    Private Sub MakeXMLISOCodes()

        Try

            With XMLISOCodes
                ReDim .Fields(1)
                ReDim .Indexes(0)

                ReDim .Indexes(0).Fields(0)

                .Name = "XMLISOCodes"

                .Fields(0).Name = "Code"
                .Fields(0).Type = adWChar
                ' Code holds at most 5 characters. Its index XMLCodeKey is not flagged PrimaryKey.
                .Fields(0).Len = 5
                .Fields(1).Name = "Description"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 255

                .Indexes(0).Name = "XMLCodeKey"
                .Indexes(0).Fields(0).Name = "Code"

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Describes DiscountLevel as three columns, Artgroup (10 characters), Disclevel (3 characters)
    ''' and Discount (double), with two indexes and no generated column.
    ''' </summary>
    Private Sub MakeDiscountLevel()

        Try

            With DiscountLevel
                ReDim .Fields(2)
                ' Indexes(1) gives two index slots. Each slot needs its own Fields array sized
                ' before its field names are set.
                ReDim .Indexes(1)

                ReDim .Indexes(0).Fields(0)
                ' Fields(1) gives two slots for the two-field index, Artgroup then Disclevel.
                ReDim .Indexes(1).Fields(1)


                .Name = "DiscountLevel"

                .Fields(0).Name = "Artgroup"
                .Fields(0).Type = adWChar
                .Fields(0).Len = 10
                .Fields(1).Name = "Disclevel"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 3

                .Fields(2).Name = "Discount"
                .Fields(2).Type = ADODB.DataTypeEnum.adDouble


                ' Neither index is flagged PrimaryKey. Artgroupkey covers Artgroup alone, and
                ' ArtgroupLevelkey covers Artgroup followed by Disclevel.
                .Indexes(0).Name = "Artgroupkey"
                .Indexes(0).Fields(0).Name = "Artgroup"

                ' Artgroup leads both indexes, so the field list of Artgroupkey matches the first
                ' field of ArtgroupLevelkey.
                .Indexes(1).Name = "ArtgroupLevelkey"
                .Indexes(1).Fields(0).Name = "Artgroup"
                .Indexes(1).Fields(1).Name = "Disclevel"

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Describes PriceHistory as a generated Nr, Artnum, Username (20 characters), Histdate,
    ''' Histname (150 characters), and the old and new price as doubles.
    ''' </summary>
    Private Sub MakePriceHistory()

        Try

            With PriceHistory
                ' Fields(6) gives seven slots, 0 to 6, Nr through Pricenew.
                ReDim .Fields(6)
                ' Two index slots, each sized below to a single field.
                ReDim .Indexes(1)

                ReDim .Indexes(0).Fields(0)
                ReDim .Indexes(1).Fields(0)


                .Name = "PriceHistory"

                ' Nr is AuotoInc, but no index here names it, so unlike the other generated Nr
                ' columns in this file it is not marked as a primary key.
                .Fields(0).Name = "Nr"
                .Fields(0).Type = DAO.DataTypeEnum.dbInteger
                .Fields(0).AuotoInc = True
                .Fields(1).Name = "Artnum"
                .Fields(1).Type = adWChar
                .Fields(1).Len = 30
                .Fields(2).Name = "Username"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 20
                .Fields(3).Name = "Histdate"
                .Fields(3).Type = ADODB.DataTypeEnum.adDate
                .Fields(4).Name = "Histname"
                .Fields(4).Type = adWChar
                .Fields(4).Len = 150
                .Fields(5).Name = "Priceold"
                .Fields(5).Type = ADODB.DataTypeEnum.adDouble
                .Fields(6).Name = "Pricenew"
                .Fields(6).Type = ADODB.DataTypeEnum.adDouble


                ' These are two separate single-field indexes, one on Artnum and one on Histdate,
                ' neither flagged PrimaryKey.
                .Indexes(0).Name = "Histartnumkey"
                .Indexes(0).Fields(0).Name = "Artnum"

                .Indexes(1).Name = "Histdatekey"
                .Indexes(1).Fields(0).Name = "Histdate"

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Describes the Object Documents table: eight columns listed in alphabetical order of name, a
    ''' primary key on the generated DocNr, and a second index on ObjNr.
    ''' </summary>
    Private Sub MakeObjectDocuments()

        Try

            With ObjectDocuments
                ReDim .Fields(7)
                ReDim .Indexes(1)

                ReDim .Indexes(0).Fields(0)
                ReDim .Indexes(1).Fields(0)

                ' The table name contains a space, so SQL text naming it needs brackets, as in
                ' [Object Documents].
                .Name = "Object Documents"

                .Fields(0).Name = "Description"
                .Fields(0).Type = adWChar
                .Fields(0).Len = 255
                .Fields(1).Name = "DocDate"
                .Fields(1).Type = ADODB.DataTypeEnum.adDate
                .Fields(2).Name = "DocName"
                .Fields(2).Type = adWChar
                .Fields(2).Len = 255
                .Fields(3).Name = "DocNr"
                .Fields(3).Type = DAO.DataTypeEnum.dbInteger
                ' DocNr sits fourth in column order but is the generated key. ObjNr gets its own
                ' index, ObjNrKey.
                .Fields(3).AuotoInc = True
                .Fields(4).Name = "DocPath"
                .Fields(4).Type = adWChar
                .Fields(4).Len = 255
                .Fields(5).Name = "ObjNr"
                .Fields(5).Type = DAO.DataTypeEnum.dbInteger
                ' Remarks is the only long-text column in this table. Description, DocName,
                ' DocPath and VerNr are each capped at 255 characters.
                .Fields(6).Name = "Remarks"
                .Fields(6).Type = adLongVarWChar

                .Fields(7).Name = "VerNr"
                .Fields(7).Type = adWChar
                .Fields(7).Len = 255

                .Indexes(0).Name = "PrimaryKey"
                .Indexes(0).Fields(0).Name = "DocNr"
                .Indexes(0).PrimaryKey = True
                .Indexes(1).Name = "ObjNrKey"
                .Indexes(1).Fields(0).Name = "ObjNr"

                .SetDefault = False
            End With

        Catch ex As Exception
        End Try

    End Sub

End Class
