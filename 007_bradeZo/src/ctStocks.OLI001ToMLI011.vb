' Builds in-memory table definitions for the stock tables: each private method fills in one
' class-level definition object with its table name, its columns and its indexes. Every method
' follows the same order: size the field array, the index array and each index's own field array;
' give each column a name, a type and, for adWChar columns, a length; then name the indexes and
' set SetDefault. Columns and index columns are matched only by their name strings, so an index
' column must be spelled exactly as its field. Each method touches only its own definition, so the
' methods can run in any order and rerunning one rebuilds the same layout.
Imports melraNo.innGlobal
Imports ixleNia.innGlobalVariables
Imports quanoNex.innStandards

Partial Public Class ctStocks


    ''' <summary>
    ''' Defines OLI001 as ten columns keyed on Origartnum alone, so the key allows one row per
    ''' original article number; unlike most tables here, it has no auto-increment column.
    ''' </summary>
    Private Sub MakeOLI001()
        Try
            ' ReDim takes an upper bound, so Fields(9) gives slots 0 through 9, which is ten
            ' columns. Every index assigned below must stay within that bound, so adding a column
            ' means raising it first.
            ReDim OLI001.Fields(9)
            ReDim OLI001.Indexes(0)
            ' The index's own column list can only be sized after the index array exists. Here it
            ' holds one column, the single key field.
            ReDim OLI001.Indexes(0).Fields(0)
            OLI001.Name = "OLI001"
            OLI001.Fields(0).Name = "Olindisc"
            ' Numeric columns get a literal type code and no Len; only the adWChar text columns
            ' below carry a length.
            OLI001.Fields(0).Type = 5
            OLI001.Fields(1).Name = "Orealartnum"
            OLI001.Fields(1).Type = adWChar
            OLI001.Fields(1).Len = 30
            OLI001.Fields(2).Name = "Origartnum"
            OLI001.Fields(2).Type = adWChar
            OLI001.Fields(2).Len = 30
            OLI001.Fields(3).Name = "Osellpric"
            OLI001.Fields(3).Type = 5
            ' The three FC price slots at positions 4 to 6 sit beside the three 3-character
            ' currency columns at positions 7 to 9, numbered 1 to 3 in the same order.
            OLI001.Fields(4).Name = "OsellpricFC1"
            OLI001.Fields(4).Type = 5
            OLI001.Fields(5).Name = "OsellpricFC2"
            OLI001.Fields(5).Type = 5
            OLI001.Fields(6).Name = "OsellpricFC3"
            OLI001.Fields(6).Type = 5
            OLI001.Fields(7).Name = "Oselforcurrency1"
            OLI001.Fields(7).Type = adWChar
            OLI001.Fields(7).Len = 3
            OLI001.Fields(8).Name = "Oselforcurrency2"
            OLI001.Fields(8).Type = adWChar
            OLI001.Fields(8).Len = 3
            OLI001.Fields(9).Name = "Oselforcurrency3"
            OLI001.Fields(9).Type = adWChar
            OLI001.Fields(9).Len = 3

            OLI001.Indexes(0).Name = "PrimaryKey"
            ' This must match Fields(2).Name character for character, because the index refers to
            ' the column only by this string.
            OLI001.Indexes(0).Fields(0).Name = "Origartnum"
            OLI001.Indexes(0).PrimaryKey = True

            ' False here, and no BitDefault entry is made for this table.
            OLI001.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines a link table in which each row pairs an ArtNum with an eGroupNum, plus two date
    ''' columns of the same type code.
    ''' </summary>
    Private Sub MakeMLIeGroupLink()
        Try
            ReDim MLIeGroupLink.Fields(3)
            ReDim MLIeGroupLink.Indexes(0)
            ' Fields(1) gives the primary key two column slots.
            ReDim MLIeGroupLink.Indexes(0).Fields(1)
            MLIeGroupLink.Name = "MLIeGroupLink"
            MLIeGroupLink.Fields(0).Name = "ArtNum"
            MLIeGroupLink.Fields(0).Type = adWChar
            MLIeGroupLink.Fields(0).Len = 30
            MLIeGroupLink.Fields(1).Name = "eGroupNum"
            MLIeGroupLink.Fields(1).Type = 3
            MLIeGroupLink.Fields(2).Name = "DateEntered"
            MLIeGroupLink.Fields(2).Type = 7
            MLIeGroupLink.Fields(3).Name = "DateUpdated"
            MLIeGroupLink.Fields(3).Type = 7

            MLIeGroupLink.Indexes(0).Name = "PrimaryKey"
            ' The composite key puts eGroupNum first, then ArtNum. Each pair can occur once, while
            ' one article may still appear under several group numbers and one group may hold many
            ' articles.
            MLIeGroupLink.Indexes(0).Fields(0).Name = "eGroupNum"
            MLIeGroupLink.Indexes(0).Fields(1).Name = "ArtNum"
            MLIeGroupLink.Indexes(0).PrimaryKey = True

            MLIeGroupLink.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLIeGroup with eleven columns: three 50-character descriptions, the generated group
    ''' number, eKey, level and parent fields, an image text column, catID and two dates.
    ''' </summary>
    Private Sub MakeMLIeGroup()
        Try
            ReDim MLIeGroup.Fields(10)
            ReDim MLIeGroup.Indexes(0)
            ReDim MLIeGroup.Indexes(0).Fields(0)
            MLIeGroup.Name = "MLIeGroup"

            MLIeGroup.Fields(0).Name = "eGroupDescr1"
            MLIeGroup.Fields(0).Type = adWChar
            MLIeGroup.Fields(0).Len = 50
            MLIeGroup.Fields(1).Name = "eGroupDescr2"
            MLIeGroup.Fields(1).Type = adWChar
            MLIeGroup.Fields(1).Len = 50
            MLIeGroup.Fields(2).Name = "eGroupDescr3"
            MLIeGroup.Fields(2).Type = adWChar
            MLIeGroup.Fields(2).Len = 50
            MLIeGroup.Fields(3).Name = "eGroupNum"
            MLIeGroup.Fields(3).Type = 3
            ' eGroupNum is flagged auto-increment and is also the only primary-key column. It uses
            ' type code 3, the same code as MLIeGroupLink.eGroupNum.
            MLIeGroup.Fields(3).AuotoInc = True
            MLIeGroup.Fields(4).Name = "eKey"
            MLIeGroup.Fields(4).Type = adWChar
            MLIeGroup.Fields(4).Len = 10
            MLIeGroup.Fields(5).Name = "Level"
            MLIeGroup.Fields(5).Type = 2
            ' Parent uses type code 3, the same code as eGroupNum, while Level uses a different
            ' code.
            MLIeGroup.Fields(6).Name = "Parent"
            MLIeGroup.Fields(6).Type = 3
            MLIeGroup.Fields(7).Name = "eGroupImage"
            ' adLongVarWChar is ADO's long Unicode text type, so no Len is set for this column.
            MLIeGroup.Fields(7).Type = adLongVarWChar
            MLIeGroup.Fields(8).Name = "catID"
            MLIeGroup.Fields(8).Type = 3
            MLIeGroup.Fields(9).Name = "DateEntered"
            MLIeGroup.Fields(9).Type = 7
            MLIeGroup.Fields(10).Name = "DateUpdated"
            MLIeGroup.Fields(10).Type = 7

            MLIeGroup.Indexes(0).Name = "PrimaryKey"
            MLIeGroup.Indexes(0).Fields(0).Name = "eGroupNum"
            MLIeGroup.Indexes(0).PrimaryKey = True

            MLIeGroup.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI022 with fourteen columns and three indexes. Nr is the generated key, and Subset
    ''' is the only column listed for a bit default.
    ''' </summary>
    Private Sub MakeMLI022()
        Try
            ReDim MLI022.Fields(13)
            ReDim MLI022.Indexes(2)
            ' Each index's column array is sized separately, with one, two and one slots. This has
            ' to follow the ReDim of the index array, since those elements only exist after it.
            ReDim MLI022.Indexes(0).Fields(0)
            ReDim MLI022.Indexes(1).Fields(1)
            ReDim MLI022.Indexes(2).Fields(0)
            MLI022.Name = "MLI022"

            MLI022.Fields(0).Name = "ArtNum"
            MLI022.Fields(0).Type = adWChar
            MLI022.Fields(0).Len = 30
            MLI022.Fields(1).Name = "ArtQty"
            MLI022.Fields(1).Type = 5
            MLI022.Fields(2).Name = "ArtText"
            MLI022.Fields(2).Type = adWChar
            MLI022.Fields(2).Len = 100
            MLI022.Fields(3).Name = "ArtText2"
            MLI022.Fields(3).Type = adLongVarWChar
            ' Column names with spaces, such as "Date Updated" and "Entered By", are kept exactly
            ' as written, because every reference to them goes through the string.
            MLI022.Fields(4).Name = "Date Updated"
            MLI022.Fields(4).Type = 7
            MLI022.Fields(5).Name = "DispoLink"
            MLI022.Fields(5).Type = 3
            MLI022.Fields(6).Name = "DoneQty"
            MLI022.Fields(6).Type = 5
            MLI022.Fields(7).Name = "Entered By"
            MLI022.Fields(7).Type = adWChar
            MLI022.Fields(7).Len = 10
            MLI022.Fields(8).Name = "Level"
            MLI022.Fields(8).Type = 3
            MLI022.Fields(9).Name = "Link"
            MLI022.Fields(9).Type = 3
            MLI022.Fields(10).Name = "Nr"
            MLI022.Fields(10).Type = 3
            ' Nr is the auto-increment column and the only column of the primary key defined
            ' below.
            MLI022.Fields(10).AuotoInc = True
            MLI022.Fields(11).Name = "OnHandQty"
            MLI022.Fields(11).Type = 5
            MLI022.Fields(12).Name = "Subset"
            MLI022.Fields(12).Type = 11
            ' ReDim Preserve resizes BitDefault to a single slot and keeps whatever was already in
            ' slot 0, so after this assignment the list holds only "Subset", even on a repeat
            ' call. A second boolean column would need the bound raised to 1 and its name stored
            ' in slot 1.
            ReDim Preserve MLI022.BitDefault(0)
            MLI022.BitDefault(0) = "Subset"
            MLI022.Fields(13).Name = "Updated by"
            MLI022.Fields(13).Type = adWChar
            MLI022.Fields(13).Len = 10

            MLI022.Indexes(0).Name = "PrimaryKey"
            MLI022.Indexes(0).Fields(0).Name = "Nr"
            MLI022.Indexes(0).PrimaryKey = True
            ' LinkArtNumKey orders Link before ArtNum. LinkKey below indexes Link alone, the same
            ' leading column. Neither index sets PrimaryKey.
            MLI022.Indexes(1).Name = "LinkArtNumKey"
            MLI022.Indexes(1).Fields(0).Name = "Link"
            MLI022.Indexes(1).Fields(1).Name = "ArtNum"
            MLI022.Indexes(2).Name = "LinkKey"
            MLI022.Indexes(2).Fields(0).Name = "Link"

            ' True here, as in every method of this file that fills BitDefault; the methods that
            ' make no BitDefault entry set it False.
            MLI022.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI021, an order-line layout of twenty-one columns with a generated Nr key and a
    ''' two-column OrderNrKey index.
    ''' </summary>
    Private Sub MakeMLI021()
        Try
            ' Fields(20) gives twenty-one slots, 0 through 20, matching the last column assigned
            ' below.
            ReDim MLI021.Fields(20)
            ReDim MLI021.Indexes(1)
            ReDim MLI021.Indexes(0).Fields(0)
            ReDim MLI021.Indexes(1).Fields(1)
            MLI021.Name = "MLI021"

            MLI021.Fields(0).Name = "ArtNum"
            MLI021.Fields(0).Type = adWChar
            MLI021.Fields(0).Len = 30
            MLI021.Fields(1).Name = "ArtText"
            MLI021.Fields(1).Type = adWChar
            MLI021.Fields(1).Len = 100
            MLI021.Fields(2).Name = "ArtText2"
            MLI021.Fields(2).Type = adLongVarWChar
            MLI021.Fields(3).Name = "CusNr"
            MLI021.Fields(3).Type = 3
            MLI021.Fields(4).Name = "Date Entered"
            MLI021.Fields(4).Type = 7
            MLI021.Fields(5).Name = "Date Updated"
            MLI021.Fields(5).Type = 7
            MLI021.Fields(6).Name = "DoneQty"
            MLI021.Fields(6).Type = 5
            MLI021.Fields(7).Name = "Entered By"
            MLI021.Fields(7).Type = adWChar
            MLI021.Fields(7).Len = 10
            MLI021.Fields(8).Name = "Nr"
            MLI021.Fields(8).Type = 3
            ' Nr is generated and is the sole primary-key column, as in MLI022 and MLI016.
            MLI021.Fields(8).AuotoInc = True
            MLI021.Fields(9).Name = "OrderDate"
            MLI021.Fields(9).Type = 7
            MLI021.Fields(10).Name = "OrderDelDate"
            MLI021.Fields(10).Type = 7
            MLI021.Fields(11).Name = "OrderKey"
            MLI021.Fields(11).Type = 3
            MLI021.Fields(12).Name = "OrderNr"
            MLI021.Fields(12).Type = 3
            MLI021.Fields(13).Name = "OrderQty"
            MLI021.Fields(13).Type = 5
            MLI021.Fields(14).Name = "OrderSchedule"
            MLI021.Fields(14).Type = 7
            MLI021.Fields(15).Name = "OrderScheduleShould"
            MLI021.Fields(15).Type = 7
            MLI021.Fields(16).Name = "Printed"
            MLI021.Fields(16).Type = 11
            ' Printed is the one column recorded in BitDefault, using the same single-slot
            ' Preserve resize as the other tables.
            ReDim Preserve MLI021.BitDefault(0)
            MLI021.BitDefault(0) = "Printed"
            MLI021.Fields(17).Name = "Remarks"
            MLI021.Fields(17).Type = adLongVarWChar
            MLI021.Fields(18).Name = "SetNr"
            MLI021.Fields(18).Type = 3
            MLI021.Fields(19).Name = "Status"
            MLI021.Fields(19).Type = 3
            MLI021.Fields(20).Name = "Updated by"
            MLI021.Fields(20).Type = adWChar
            MLI021.Fields(20).Len = 10

            MLI021.Indexes(0).Name = "PrimaryKey"
            MLI021.Indexes(0).Fields(0).Name = "Nr"
            MLI021.Indexes(0).PrimaryKey = True
            ' OrderNrKey lists OrderNr before OrderKey, so the index serves lookups on OrderNr
            ' alone or on both columns. PrimaryKey is not set for it.
            MLI021.Indexes(1).Name = "OrderNrKey"
            MLI021.Indexes(1).Fields(0).Name = "OrderNr"
            MLI021.Indexes(1).Fields(1).Name = "OrderKey"

            MLI021.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI016 with six columns: an item number, a generated Nr, Salesman, a price, and a
    ''' year and month pair, indexed by Nr and by a four-column key.
    ''' </summary>
    Private Sub MakeMLI016()
        Try
            ReDim MLI016.Fields(5)
            ReDim MLI016.Indexes(1)
            ReDim MLI016.Indexes(0).Fields(0)
            ' The second index needs four column slots, so its upper bound is 3.
            ReDim MLI016.Indexes(1).Fields(3)
            MLI016.Name = "MLI016"

            MLI016.Fields(0).Name = "ItemNr"
            MLI016.Fields(0).Type = adWChar
            MLI016.Fields(0).Len = 30
            MLI016.Fields(1).Name = "Nr"
            MLI016.Fields(1).Type = 3
            MLI016.Fields(1).AuotoInc = True
            MLI016.Fields(2).Name = "Salesman"
            MLI016.Fields(2).Type = 3
            MLI016.Fields(3).Name = "SPMonth"
            MLI016.Fields(3).Type = 2
            MLI016.Fields(4).Name = "SPPrice"
            MLI016.Fields(4).Type = 5
            MLI016.Fields(5).Name = "SPYear"
            MLI016.Fields(5).Type = 2


            MLI016.Indexes(0).Name = "PrimaryKey"
            MLI016.Indexes(0).Fields(0).Name = "Nr"
            MLI016.Indexes(0).PrimaryKey = True
            ' The column order is Salesman, ItemNr, SPYear, SPMonth. It fixes which leading
            ' subsets the index can serve, for example Salesman alone, or Salesman with ItemNr.
            ' PrimaryKey is not set for this index.
            MLI016.Indexes(1).Name = "SecondaryKey"
            MLI016.Indexes(1).Fields(0).Name = "Salesman"
            MLI016.Indexes(1).Fields(1).Name = "ItemNr"
            MLI016.Indexes(1).Fields(2).Name = "SPYear"
            MLI016.Indexes(1).Fields(3).Name = "SPMonth"

            MLI016.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI015 with twenty-five columns keyed on Artnum: extra price levels 2 to 4, each
    ''' with a 4-character VAT category, three foreign-currency prices and three 3-character
    ''' currency columns.
    ''' </summary>
    Private Sub MakeMLI015()
        Try
            ReDim MLI015.Fields(24)
            ReDim MLI015.Indexes(0)
            ReDim MLI015.Indexes(0).Fields(0)
            MLI015.Name = "MLI015"

            MLI015.Fields(0).Name = "Artnum"
            MLI015.Fields(0).Type = adWChar
            MLI015.Fields(0).Len = 30
            ' The layout runs three price levels by three currencies. Positions 7 to 15 hold the
            ' nine FC prices and positions 16 to 24 the nine matching currency columns. For
            ' example, ArtFC2Price3 at position 11 pairs by name with ArtPrice3FC2 at position 20.
            MLI015.Fields(1).Name = "Artprice2"
            MLI015.Fields(1).Type = 5
            MLI015.Fields(2).Name = "Artprice3"
            MLI015.Fields(2).Type = 5
            MLI015.Fields(3).Name = "Artprice4"
            MLI015.Fields(3).Type = 5
            MLI015.Fields(4).Name = "Artvatcat2"
            MLI015.Fields(4).Type = adWChar
            MLI015.Fields(4).Len = 4
            MLI015.Fields(5).Name = "Artvatcat3"
            MLI015.Fields(5).Type = adWChar
            MLI015.Fields(5).Len = 4
            MLI015.Fields(6).Name = "Artvatcat4"
            MLI015.Fields(6).Type = adWChar
            MLI015.Fields(6).Len = 4
            MLI015.Fields(7).Name = "ArtFC1Price2"
            MLI015.Fields(7).Type = 5
            MLI015.Fields(8).Name = "ArtFC2Price2"
            MLI015.Fields(8).Type = 5
            MLI015.Fields(9).Name = "ArtFC3Price2"
            MLI015.Fields(9).Type = 5
            MLI015.Fields(10).Name = "ArtFC1Price3"
            MLI015.Fields(10).Type = 5
            MLI015.Fields(11).Name = "ArtFC2Price3"
            MLI015.Fields(11).Type = 5
            MLI015.Fields(12).Name = "ArtFC3Price3"
            MLI015.Fields(12).Type = 5
            MLI015.Fields(13).Name = "ArtFC1Price4"
            MLI015.Fields(13).Type = 5
            MLI015.Fields(14).Name = "ArtFC2Price4"
            MLI015.Fields(14).Type = 5
            MLI015.Fields(15).Name = "ArtFC3Price4"
            MLI015.Fields(15).Type = 5
            MLI015.Fields(16).Name = "ArtPrice2FC1"
            MLI015.Fields(16).Type = adWChar
            MLI015.Fields(16).Len = 3
            MLI015.Fields(17).Name = "ArtPrice2FC2"
            MLI015.Fields(17).Type = adWChar
            MLI015.Fields(17).Len = 3
            MLI015.Fields(18).Name = "ArtPrice2FC3"
            MLI015.Fields(18).Type = adWChar
            MLI015.Fields(18).Len = 3
            MLI015.Fields(19).Name = "ArtPrice3FC1"
            MLI015.Fields(19).Type = adWChar
            MLI015.Fields(19).Len = 3
            MLI015.Fields(20).Name = "ArtPrice3FC2"
            MLI015.Fields(20).Type = adWChar
            MLI015.Fields(20).Len = 3
            MLI015.Fields(21).Name = "ArtPrice3FC3"
            MLI015.Fields(21).Type = adWChar
            MLI015.Fields(21).Len = 3
            MLI015.Fields(22).Name = "ArtPrice4FC1"
            MLI015.Fields(22).Type = adWChar
            MLI015.Fields(22).Len = 3
            MLI015.Fields(23).Name = "ArtPrice4FC2"
            MLI015.Fields(23).Type = adWChar
            MLI015.Fields(23).Len = 3
            MLI015.Fields(24).Name = "ArtPrice4FC3"
            MLI015.Fields(24).Type = adWChar
            MLI015.Fields(24).Len = 3

            MLI015.Indexes(0).Name = "PrimaryKey"
            ' "Artnum" with a lowercase n matches Fields(0).Name here, although other tables in
            ' this file spell the column ArtNum.
            MLI015.Indexes(0).Fields(0).Name = "Artnum"
            MLI015.Indexes(0).PrimaryKey = True

            MLI015.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI014 with five columns and four indexes. The key combines article and date, and
    ''' DPAflag is the only column listed for a bit default.
    ''' </summary>
    Private Sub MakeMLI014()
        Try
            ReDim MLI014.Fields(4)
            ' Four indexes, of which only the primary key has two columns, hence its Fields(1)
            ' bound.
            ReDim MLI014.Indexes(3)
            ReDim MLI014.Indexes(0).Fields(1)
            ReDim MLI014.Indexes(1).Fields(0)
            ReDim MLI014.Indexes(2).Fields(0)
            ReDim MLI014.Indexes(3).Fields(0)
            MLI014.Name = "MLI014"

            MLI014.Fields(0).Name = "DPAartnum"
            MLI014.Fields(0).Type = adWChar
            MLI014.Fields(0).Len = 30
            MLI014.Fields(1).Name = "DPAdate"
            MLI014.Fields(1).Type = 7
            MLI014.Fields(2).Name = "DPAflag"
            MLI014.Fields(2).Type = 11
            ReDim Preserve MLI014.BitDefault(0)
            MLI014.BitDefault(0) = "DPAflag"
            MLI014.Fields(3).Name = "DPAkey"
            MLI014.Fields(3).Type = 3
            ' DPAkey is auto-increment but is not part of the primary key; it gets its own
            ' single-column index, DPAkeyKey.
            MLI014.Fields(3).AuotoInc = True
            MLI014.Fields(4).Name = "DPAprice"
            MLI014.Fields(4).Type = 5

            MLI014.Indexes(0).Name = "PrimaryKey"
            ' The key DPAartnum plus DPAdate allows one row per article per date. Two rows for the
            ' same article on the same date would share one key value.
            MLI014.Indexes(0).Fields(0).Name = "DPAartnum"
            MLI014.Indexes(0).Fields(1).Name = "DPAdate"
            MLI014.Indexes(0).PrimaryKey = True
            ' DPAartnumKey repeats the leading column of the primary key, and DPAdateKey indexes
            ' its second column alone.
            MLI014.Indexes(1).Name = "DPAartnumKey"
            MLI014.Indexes(1).Fields(0).Name = "DPAartnum"
            MLI014.Indexes(2).Name = "DPAdateKey"
            MLI014.Indexes(2).Fields(0).Name = "DPAdate"
            MLI014.Indexes(3).Name = "DPAkeyKey"
            MLI014.Indexes(3).Fields(0).Name = "DPAkey"

            MLI014.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI012 with five columns, each row holding an article number, a quantity and a
    ''' position under a Setdetnum. It has four indexes, led by the generated Setdetkey.
    ''' </summary>
    Private Sub MakeMLI012()
        Try
            ReDim MLI012.Fields(4)
            ReDim MLI012.Indexes(3)
            ReDim MLI012.Indexes(0).Fields(0)
            ReDim MLI012.Indexes(1).Fields(0)
            ReDim MLI012.Indexes(2).Fields(1)
            ReDim MLI012.Indexes(3).Fields(0)
            MLI012.Name = "MLI012"

            MLI012.Fields(0).Name = "Setdetartnum"
            MLI012.Fields(0).Type = adWChar
            MLI012.Fields(0).Len = 30
            MLI012.Fields(1).Name = "Setdetkey"
            MLI012.Fields(1).Type = 3
            ' Setdetkey is the generated column and the only column of the primary key.
            MLI012.Fields(1).AuotoInc = True
            MLI012.Fields(2).Name = "Setdetnum"
            MLI012.Fields(2).Type = 3
            MLI012.Fields(3).Name = "Setdetpos"
            MLI012.Fields(3).Type = 2
            MLI012.Fields(4).Name = "Setdetqty"
            MLI012.Fields(4).Type = 5

            MLI012.Indexes(0).Name = "PrimaryKey"
            MLI012.Indexes(0).Fields(0).Name = "Setdetkey"
            MLI012.Indexes(0).PrimaryKey = True
            MLI012.Indexes(1).Name = "ArtnumKey"
            MLI012.Indexes(1).Fields(0).Name = "Setdetartnum"
            ' SecondaryKey orders Setdetnum before Setdetartnum. SetnumKey below indexes Setdetnum
            ' alone, which uses type code 3, the same code as MLI011.Setnum.
            MLI012.Indexes(2).Name = "SecondaryKey"
            MLI012.Indexes(2).Fields(0).Name = "Setdetnum"
            MLI012.Indexes(2).Fields(1).Name = "Setdetartnum"
            MLI012.Indexes(3).Name = "SetnumKey"
            MLI012.Indexes(3).Fields(0).Name = "Setdetnum"

            MLI012.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Defines MLI011 with four columns: a 30-character description, a group number, a generated
    ''' Setnum used as the primary key, and the boolean-default SetProductItem.
    ''' </summary>
    Private Sub MakeMLI011()
        Try
            ReDim MLI011.Fields(3)
            ReDim MLI011.Indexes(0)
            ReDim MLI011.Indexes(0).Fields(0)
            MLI011.Name = "MLI011"

            MLI011.Fields(0).Name = "Setdesc1"
            MLI011.Fields(0).Type = adWChar
            MLI011.Fields(0).Len = 30
            MLI011.Fields(1).Name = "Setgroup"
            MLI011.Fields(1).Type = 3
            MLI011.Fields(2).Name = "Setnum"
            MLI011.Fields(2).Type = 3
            ' Setnum is auto-increment and is the single primary-key column defined below.
            MLI011.Fields(2).AuotoInc = True
            MLI011.Fields(3).Name = "SetProductItem"
            MLI011.Fields(3).Type = 11
            ' SetProductItem is the only name placed in BitDefault, which matches the True value
            ' of SetDefault set below.
            ReDim Preserve MLI011.BitDefault(0)
            MLI011.BitDefault(0) = "SetProductItem"

            MLI011.Indexes(0).Name = "PrimaryKey"
            MLI011.Indexes(0).Fields(0).Name = "Setnum"
            MLI011.Indexes(0).PrimaryKey = True

            MLI011.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub

End Class
