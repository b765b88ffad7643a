Imports melraNo
Imports melraNo.innGlobal



Partial Public Class ctStocks



    ''' <summary>
    ''' Builds the MLIDiscGroupLink layout in its own layout variable rather than the shared
    ''' tempComp: four columns and no key, since this method never touches Indexes.
    ''' </summary>
    Private Sub MakeMLIDiscGroupLink()
        ' An exception is swallowed here, leaving the layout filled only up to the failing line,
        ' and the caller is not told.
        Try
            ' ReDim takes the upper bound, so 3 gives four fields (0..3). Adding a column means
            ' raising the bound first, or the new index throws.
            ReDim MLIDiscGroupLink.Fields(3)
            ' The name is set right after the ReDim, so the layout is already named if a later
            ' field line throws and the Try drops the rest.
            MLIDiscGroupLink.Name = "MLIDiscGroupLink"

            ' DGNr here is text of at most 10 characters, while MLIDiscountGroup keys DGNr as an
            ' autonumber dbLong, so joining the two tables needs a conversion between number and
            ' text.
            MLIDiscGroupLink.Fields(0).Name = "DGNr"
            MLIDiscGroupLink.Fields(0).Type = adWChar
            ' For adWChar, Len counts characters, so DGNr holds at most 10.
            MLIDiscGroupLink.Fields(0).Len = 10

            ' Cusnum, Cusadnum and DiscLevel (Fields 1 to 3) all use the named adInteger constant,
            ' unlike the literal type codes used elsewhere in this file.
            MLIDiscGroupLink.Fields(1).Name = "Cusnum"
            MLIDiscGroupLink.Fields(1).Type = adInteger

            MLIDiscGroupLink.Fields(2).Name = "Cusadnum"
            MLIDiscGroupLink.Fields(2).Type = adInteger

            MLIDiscGroupLink.Fields(3).Name = "DiscLevel"
            MLIDiscGroupLink.Fields(3).Type = adInteger

            MLIDiscGroupLink.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Builds MLIDiscLevels with an autonumber LevNr, seven columns that share literal type code 5,
    ''' and two short text columns. Any exception skips the remaining lines and is not reported.
    ''' </summary>
    Private Sub MakeMLIDiscLevels()

        Try
            ' Upper bound 9 gives ten fields, Lev1 to Lev5 among them.
            ReDim MLIDiscLevels.Fields(9)
            MLIDiscLevels.Name = "MLIDiscLevels"

            ' LevNr is an autonumber of type adInteger, while the autonumber keys in the other
            ' file use dbLong.
            MLIDiscLevels.Fields(0).Name = "LevNr"
            MLIDiscLevels.Fields(0).Type = adInteger
            MLIDiscLevels.Fields(0).AuotoInc = True

            ' Lev1 to Lev5, LevFactorsF and LevFactorsT all share literal code 5, so a type change
            ' for one of them should be made for all seven.
            MLIDiscLevels.Fields(1).Name = "Lev1"
            MLIDiscLevels.Fields(1).Type = 5

            MLIDiscLevels.Fields(2).Name = "Lev2"
            MLIDiscLevels.Fields(2).Type = 5

            MLIDiscLevels.Fields(3).Name = "Lev3"
            MLIDiscLevels.Fields(3).Type = 5

            MLIDiscLevels.Fields(4).Name = "Lev4"
            MLIDiscLevels.Fields(4).Type = 5

            MLIDiscLevels.Fields(5).Name = "Lev5"
            MLIDiscLevels.Fields(5).Type = 5

            ' LevClass allows 30 characters and LevFactors only 20.
            MLIDiscLevels.Fields(6).Name = "LevClass"            'text
            MLIDiscLevels.Fields(6).Type = adWChar
            MLIDiscLevels.Fields(6).Len = 30

            MLIDiscLevels.Fields(7).Name = "LevFactors"            'text
            MLIDiscLevels.Fields(7).Type = adWChar
            MLIDiscLevels.Fields(7).Len = 20

            MLIDiscLevels.Fields(8).Name = "LevFactorsF"
            MLIDiscLevels.Fields(8).Type = 5

            MLIDiscLevels.Fields(9).Name = "LevFactorsT"
            MLIDiscLevels.Fields(9).Type = 5

            MLIDiscLevels.SetDefault = False
        Catch ex As Exception

        End Try

    End Sub



    ''' <summary>
    ''' Builds the two-column MLIArtGroup layout: a 30-character ArtNum to match the other article
    ''' number columns, and a 10-character Grpnum. No index is set up.
    ''' </summary>
    Private Sub MakeMLIArtGroup()

        Try
            ReDim MLIArtGroup.Fields(1)
            MLIArtGroup.Name = "MLIArtGroup"

            MLIArtGroup.Fields(0).Name = "ArtNum"
            MLIArtGroup.Fields(0).Type = adWChar
            MLIArtGroup.Fields(0).Len = 30

            MLIArtGroup.Fields(1).Name = "Grpnum"            'text
            MLIArtGroup.Fields(1).Type = adWChar
            MLIArtGroup.Fields(1).Len = 10

            MLIArtGroup.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds MLIDetChaHis with a date, three 200-character text columns, a 30-character ArtNum,
    ''' and each value held twice: as limited text and as memo.
    ''' </summary>
    Private Sub MakeMLIDetChaHis()

        Try
            ' Upper bound 7 gives eight fields.
            ReDim MLIDetChaHis.Fields(7)
            MLIDetChaHis.Name = "MLIDetChaHis"

            ' Literal code 7 is used for every date column in this file: DateChanged, Impdate,
            ' DateEntered and DateUpdated.
            MLIDetChaHis.Fields(0).Name = "DateChanged"
            MLIDetChaHis.Fields(0).Type = 7

            MLIDetChaHis.Fields(1).Name = "UserNr"            'text
            MLIDetChaHis.Fields(1).Type = adWChar
            MLIDetChaHis.Fields(1).Len = 200

            MLIDetChaHis.Fields(2).Name = "FieldChanged"            'text
            MLIDetChaHis.Fields(2).Type = adWChar
            MLIDetChaHis.Fields(2).Len = 200

            MLIDetChaHis.Fields(3).Name = "ArtNum"            'text
            MLIDetChaHis.Fields(3).Type = adWChar
            MLIDetChaHis.Fields(3).Len = 30

            MLIDetChaHis.Fields(4).Name = "ValueOld"            'text
            MLIDetChaHis.Fields(4).Type = adWChar
            MLIDetChaHis.Fields(4).Len = 200


            MLIDetChaHis.Fields(5).Name = "ValueNew"            'text
            MLIDetChaHis.Fields(5).Type = adWChar
            MLIDetChaHis.Fields(5).Len = 200

            MLIDetChaHis.Fields(6).Name = "ValueOldMemo"            'text
            ' The memo type takes no Len. Unlike the 200-character ValueOld and ValueNew columns,
            ' it is not size-limited here.
            MLIDetChaHis.Fields(6).Type = adLongVarWChar

            MLIDetChaHis.Fields(7).Name = "ValueNewMemo"            'text
            MLIDetChaHis.Fields(7).Type = adLongVarWChar

            MLIDetChaHis.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds MLI023 with five columns, four adInteger and one 30-character Podartnum, and no
    ''' index. Errors end the method silently, as in the other Try builders.
    ''' </summary>
    Private Sub MakeMLI023()

        Try
            ReDim MLI023.Fields(4)
            MLI023.Name = "MLI023"

            MLI023.Fields(0).Name = "Podnum"
            MLI023.Fields(0).Type = adInteger

            MLI023.Fields(1).Name = "PodKey"
            MLI023.Fields(1).Type = adInteger

            MLI023.Fields(2).Name = "Podartnum"            'text
            MLI023.Fields(2).Type = adWChar
            MLI023.Fields(2).Len = 30

            MLI023.Fields(3).Name = "Ordnum"
            MLI023.Fields(3).Type = adInteger

            MLI023.Fields(4).Name = "OrdKey"
            MLI023.Fields(4).Type = adInteger

            MLI023.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared tempComp, so whatever reads it must do so before the next tempComp builder
    ''' replaces its arrays.
    ''' </summary>
    Private Sub MakeMLIExportXLSTemplate()
        ' A failing assignment is skipped and the rest still run, so the layout can come out
        ' partly filled with no error raised.
        On Error Resume Next

        ' New arrays on every call, so no field or index from the previous tempComp layout carries
        ' over. New FieldType(2) {} gives three elements.
        tempComp.Fields = New FieldType(2) {}
        ' Bound 0 gives a single index slot.
        tempComp.Indexes = New IndexType(0) {}
        ' The index's field array must exist before Indexes(0).Fields(0).Name is set. Without it
        ' that assignment fails, and under Resume Next the key would silently have no column.
        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLIExportXLSTemplate"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Artname"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        ' Artfields is a memo column with no Len, so its size is not capped here.
        tempComp.Fields(2).Name = "Artfields"
        tempComp.Fields(2).Type = adLongVarWChar

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds MLIImportXLSHist in the same order as the builder above: fresh arrays, then the name,
    ''' the columns and the key on Nr.
    ''' </summary>
    Private Sub MakeMLIImportXLSHist()
        On Error Resume Next

        ' Bound 7 gives eight columns, 0 to 7.
        tempComp.Fields = New FieldType(7) {}
        tempComp.Indexes = New IndexType(0) {}
        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLIImportXLSHist"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Impdate"
        tempComp.Fields(1).Type = 7

        tempComp.Fields(2).Name = "Impuser"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 100

        ' Impoption, bSales, bOutlet and bLeave are the four adBoolean columns, Fields 3 to 6.
        tempComp.Fields(3).Name = "Impoption"
        tempComp.Fields(3).Type = adBoolean

        tempComp.Fields(4).Name = "bSales"
        tempComp.Fields(4).Type = adBoolean

        tempComp.Fields(5).Name = "bOutlet"
        tempComp.Fields(5).Type = adBoolean

        tempComp.Fields(6).Name = "bLeave"
        tempComp.Fields(6).Type = adBoolean

        tempComp.Fields(7).Name = "ImpFile"
        tempComp.Fields(7).Type = adLongVarWChar

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds a three-column table that pairs a 200-character KeyWord with a 200-character
    ''' Category, keyed on the autonumber Nr, so one keyword can appear in several rows.
    ''' </summary>
    Private Sub MakeMLIGalaxusCategories()
        On Error Resume Next

        tempComp.Fields = New FieldType(2) {}
        tempComp.Indexes = New IndexType(0) {}
        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLIGalaxusCategories"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "KeyWord"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "Category"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 200

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds MLINotDiscItems: an autonumber Nr as primary key, plus a second index on the
    ''' 20-character Artaccountnr.
    ''' </summary>
    Private Sub MakeMLINotDiscItems()
        On Error Resume Next

        tempComp.Fields = New FieldType(1) {}
        ' Two indexes, each needing its own Fields array before any of its columns are named.
        tempComp.Indexes = New IndexType(1) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}
        tempComp.Indexes(1).Fields = New FieldType(0) {}

        tempComp.Name = "MLINotDiscItems"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Artaccountnr"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 20

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        ' This index is not marked as the primary key. Only Indexes(0) sets PrimaryKey to True.
        tempComp.Indexes(1).Name = "ArtaccountnrKey"
        tempComp.Indexes(1).Fields(0).Name = "Artaccountnr"

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds MLICustPrice keyed only on Nr, so the same Artnum and CustNr pair can appear in
    ''' several rows, for example with different Custqty values.
    ''' </summary>
    Private Sub MakeMLICustPrice()
        On Error Resume Next

        tempComp.Fields = New FieldType(4) {}
        tempComp.Indexes = New IndexType(0) {}
        tempComp.Indexes(0).Fields = New FieldType(0) {}

        tempComp.Name = "MLICustPrice"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Artnum"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "CustNr"
        tempComp.Fields(2).Type = adInteger

        ' Custqty and Custprice use literal code 5, the same code as the Lev columns in
        ' MLIDiscLevels.
        tempComp.Fields(3).Name = "Custqty"
        tempComp.Fields(3).Type = 5

        tempComp.Fields(4).Name = "Custprice"
        tempComp.Fields(4).Type = 5

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds MLIMain_SubCatLink, where the primary key is the MainCode and SubCode pair rather
    ''' than Nr. Three single-column indexes cover MainCode, Nr and SubCode.
    ''' </summary>
    Private Sub MakeMLIMain_SubCatLink()
        On Error Resume Next

        tempComp.Fields = New FieldType(2) {}
        ' Four indexes: every one gets its own Fields array below, sized to the number of columns
        ' it covers.
        tempComp.Indexes = New IndexType(3) {}

        tempComp.Indexes(0).Fields = New FieldType(0) {}
        ' Bound 1 gives two slots for the composite key, MainCode in slot 0 and SubCode in slot 1,
        ' in that order.
        tempComp.Indexes(1).Fields = New FieldType(1) {}
        tempComp.Indexes(2).Fields = New FieldType(0) {}
        tempComp.Indexes(3).Fields = New FieldType(0) {}

        tempComp.Name = "MLIMain_SubCatLink"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "MainCode"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 50

        tempComp.Fields(2).Name = "SubCode"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 50

        ' Plain lookup index on MainCode alone. It stays separate from the composite key in
        ' Indexes(1).
        tempComp.Indexes(0).Name = "MainCodeKey"
        tempComp.Indexes(0).Fields(0).Name = "MainCode"
        tempComp.Indexes(0).PrimaryKey = False

        ' Composite key over both codes.
        tempComp.Indexes(1).Name = "MainSubCodeKey"
        tempComp.Indexes(1).Fields(0).Name = "MainCode"
        tempComp.Indexes(1).Fields(1).Name = "SubCode"
        ' With this key, the pairs (A, B) and (A, C) can both be stored, but a second (A, B) row
        ' is rejected.
        tempComp.Indexes(1).PrimaryKey = True

        ' Nr is auto-numbered but is not the primary key here, so it gets its own plain index.
        tempComp.Indexes(2).Name = "NrKey"
        tempComp.Indexes(2).Fields(0).Name = "Nr"
        tempComp.Indexes(2).PrimaryKey = False

        tempComp.Indexes(3).Name = "SubCodeKey"
        tempComp.Indexes(3).Fields(0).Name = "SubCode"
        tempComp.Indexes(3).PrimaryKey = False


        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds the layout for the table AltLocation_Deactivate, whose name differs from this
    ''' method's name.
    ''' </summary>
    Private Sub MakeAltLocDeactivate()
        On Error Resume Next

        tempComp.Fields = New FieldType(6) {}
        ' Two indexes: the primary key on Nr and a lookup on Location.
        tempComp.Indexes = New IndexType(1) {}
        tempComp.Indexes(0).Fields = New FieldType(0) {}
        tempComp.Indexes(1).Fields = New FieldType(0) {}

        tempComp.Name = "AltLocation_Deactivate"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Location"
        tempComp.Fields(1).Type = adInteger

        tempComp.Fields(2).Name = "bDeactivate"
        tempComp.Fields(2).Type = adBoolean

        ' The entry and update columns come in pairs: two literal-code-7 dates, then two
        ' 100-character user names.
        tempComp.Fields(3).Name = "DateEntered"
        tempComp.Fields(3).Type = 7

        tempComp.Fields(4).Name = "DateUpdated"
        tempComp.Fields(4).Type = 7

        tempComp.Fields(5).Name = "Enteredby"
        tempComp.Fields(5).Type = adWChar
        tempComp.Fields(5).Len = 100

        tempComp.Fields(6).Name = "Updatedby"
        tempComp.Fields(6).Type = adWChar
        tempComp.Fields(6).Len = 100

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        ' PrimaryKey is False here, so Location is a plain index.
        tempComp.Indexes(1).Name = "LocationKey"
        tempComp.Indexes(1).Fields(0).Name = "Location"
        tempComp.Indexes(1).PrimaryKey = False

        tempComp.SetDefault = False

    End Sub

End Class
