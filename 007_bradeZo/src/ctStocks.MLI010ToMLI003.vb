' Fills in eight table definitions, MLI010 down to MLI003, one per private Make method. Each
' method sizes its definition's Fields and Indexes arrays, then assigns every field a name and a
' numeric type code, and gives type 130 fields a length as well. Fields of type 11 are also listed
' by name in that definition's BitDefault array, and SetDefault is always the last assignment.
' Each method touches only its own definition object, so the methods can run in any order. Each
' body sits in a Try with an empty Catch, so an exception ends that method silently and leaves the
' definition only partly filled.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports fenmeTia.innFunc
Imports ixleNia.Vars
Imports vallaTro.BusLog
Imports quanoNex.Standard
Imports calsaVel.Messages

Imports System.Diagnostics.Debug


Partial Public Class ctStocks


    ''' <summary>
    ''' Builds MLI010 with fifty fields. Four series of twelve numbered fields (Arsamtsold,
    ''' Arspurprice, Arsqtysold, Arssellprice) plus Arsnum and Arsnumyear give 4 × 12 + 2 = 50. The
    ''' primary key is Arsnum and Arsnumyear together.
    ''' </summary>
    Private Sub MakeMLI010()

        ' Everything below runs inside this Try. If any assignment throws, the rest of the method
        ' is skipped, including the index setup and SetDefault, and the empty Catch swallows the
        ' exception.
        Try 'MLI010 - version 4

            ' ReDim takes the upper bound, not the count, so Fields(49) gives slots 0 to 49, fifty
            ' in all. To add a field, raise this bound first. Otherwise the new assignment throws
            ' IndexOutOfRangeException, and the Catch drops it along with every later step.
            ReDim MLI010.Fields(49)
            ' ReDim without Preserve replaces the whole array with fresh default elements. Each
            ' call therefore rebuilds the definition from nothing instead of adding to what an
            ' earlier call left.
            ReDim MLI010.Indexes(0)
            ' This must come after the ReDim of Indexes, because that step replaces the index
            ' elements and would discard any field array sized before it. Bound 1 gives the two
            ' key columns, Arsnum and Arsnumyear.
            ReDim MLI010.Indexes(0).Fields(1)
            ' The fields below are in string order, not numeric order, so the suffix does not
            ' match the slot. Arsamtsold1 is slot 0, Arsamtsold10 to 12 are slots 1 to 3, and
            ' Arsamtsold2 is slot 4. The same 1, 10, 11, 12, 2 to 9 pattern repeats for each of
            ' the four series.
            MLI010.Name = "MLI010"

            ' Name
            MLI010.Fields(0).Name = "Arsamtsold1"
            ' Type
            MLI010.Fields(0).Type = 5
            ' Name
            MLI010.Fields(1).Name = "Arsamtsold10"
            ' Type
            MLI010.Fields(1).Type = 5
            ' Name
            MLI010.Fields(2).Name = "Arsamtsold11"
            ' Type
            MLI010.Fields(2).Type = 5
            ' Name
            MLI010.Fields(3).Name = "Arsamtsold12"
            ' Type
            MLI010.Fields(3).Type = 5
            ' Name
            MLI010.Fields(4).Name = "Arsamtsold2"
            ' Type
            MLI010.Fields(4).Type = 5
            ' Name
            MLI010.Fields(5).Name = "Arsamtsold3"
            ' Type
            MLI010.Fields(5).Type = 5
            ' Name
            MLI010.Fields(6).Name = "Arsamtsold4"
            ' Type
            MLI010.Fields(6).Type = 5
            ' Name
            MLI010.Fields(7).Name = "Arsamtsold5"
            ' Type
            MLI010.Fields(7).Type = 5
            ' Name
            MLI010.Fields(8).Name = "Arsamtsold6"
            ' Type
            MLI010.Fields(8).Type = 5
            ' Name
            MLI010.Fields(9).Name = "Arsamtsold7"
            ' Type
            MLI010.Fields(9).Type = 5
            ' Name
            MLI010.Fields(10).Name = "Arsamtsold8"
            ' Type
            MLI010.Fields(10).Type = 5
            ' Name
            MLI010.Fields(11).Name = "Arsamtsold9"
            ' Type
            MLI010.Fields(11).Type = 5
            ' Name
            MLI010.Fields(12).Name = "Arsnum"
            ' Type
            MLI010.Fields(12).Type = 130
            ' Length
            MLI010.Fields(12).Len = 30
            ' Name
            MLI010.Fields(13).Name = "Arsnumyear"
            ' Type
            MLI010.Fields(13).Type = 7
            ' Name
            MLI010.Fields(14).Name = "Arspurprice1"
            ' Type
            MLI010.Fields(14).Type = 5
            ' Name
            MLI010.Fields(15).Name = "Arspurprice10"
            ' Type
            MLI010.Fields(15).Type = 5
            ' Name
            MLI010.Fields(16).Name = "Arspurprice11"
            ' Type
            MLI010.Fields(16).Type = 5
            ' Name
            MLI010.Fields(17).Name = "Arspurprice12"
            ' Type
            MLI010.Fields(17).Type = 5
            ' Name
            MLI010.Fields(18).Name = "Arspurprice2"
            ' Type
            MLI010.Fields(18).Type = 5
            ' Name
            MLI010.Fields(19).Name = "Arspurprice3"
            ' Type
            MLI010.Fields(19).Type = 5
            ' Name
            MLI010.Fields(20).Name = "Arspurprice4"
            ' Type
            MLI010.Fields(20).Type = 5
            ' Name
            MLI010.Fields(21).Name = "Arspurprice5"
            ' Type
            MLI010.Fields(21).Type = 5
            ' Name
            MLI010.Fields(22).Name = "Arspurprice6"
            ' Type
            MLI010.Fields(22).Type = 5
            ' Name
            MLI010.Fields(23).Name = "Arspurprice7"
            ' Type
            MLI010.Fields(23).Type = 5
            ' Name
            MLI010.Fields(24).Name = "Arspurprice8"
            ' Type
            MLI010.Fields(24).Type = 5
            ' Name
            MLI010.Fields(25).Name = "Arspurprice9"
            ' Type
            MLI010.Fields(25).Type = 5
            ' Name
            MLI010.Fields(26).Name = "Arsqtysold1"
            ' Type
            MLI010.Fields(26).Type = 5
            ' Name
            MLI010.Fields(27).Name = "Arsqtysold10"
            ' Type
            MLI010.Fields(27).Type = 5
            ' Name
            MLI010.Fields(28).Name = "Arsqtysold11"
            ' Type
            MLI010.Fields(28).Type = 5
            ' Name
            MLI010.Fields(29).Name = "Arsqtysold12"
            ' Type
            MLI010.Fields(29).Type = 5
            ' Name
            MLI010.Fields(30).Name = "Arsqtysold2"
            ' Type
            MLI010.Fields(30).Type = 5
            ' Name
            MLI010.Fields(31).Name = "Arsqtysold3"
            ' Type
            MLI010.Fields(31).Type = 5
            ' Name
            MLI010.Fields(32).Name = "Arsqtysold4"
            ' Type
            MLI010.Fields(32).Type = 5
            ' Name
            MLI010.Fields(33).Name = "Arsqtysold5"
            ' Type
            MLI010.Fields(33).Type = 5
            ' Name
            MLI010.Fields(34).Name = "Arsqtysold6"
            ' Type
            MLI010.Fields(34).Type = 5
            ' Name
            MLI010.Fields(35).Name = "Arsqtysold7"
            ' Type
            MLI010.Fields(35).Type = 5
            ' Name
            MLI010.Fields(36).Name = "Arsqtysold8"
            ' Type
            MLI010.Fields(36).Type = 5
            ' Name
            MLI010.Fields(37).Name = "Arsqtysold9"
            ' Type
            MLI010.Fields(37).Type = 5
            ' Name
            MLI010.Fields(38).Name = "Arssellprice1"
            ' Type
            MLI010.Fields(38).Type = 5
            ' Name
            MLI010.Fields(39).Name = "Arssellprice10"
            ' Type
            MLI010.Fields(39).Type = 5
            ' Name
            MLI010.Fields(40).Name = "Arssellprice11"
            ' Type
            MLI010.Fields(40).Type = 5
            ' Name
            MLI010.Fields(41).Name = "Arssellprice12"
            ' Type
            MLI010.Fields(41).Type = 5
            ' Name
            MLI010.Fields(42).Name = "Arssellprice2"
            ' Type
            MLI010.Fields(42).Type = 5
            ' Name
            MLI010.Fields(43).Name = "Arssellprice3"
            ' Type
            MLI010.Fields(43).Type = 5
            ' Name
            MLI010.Fields(44).Name = "Arssellprice4"
            ' Type
            MLI010.Fields(44).Type = 5
            ' Name
            MLI010.Fields(45).Name = "Arssellprice5"
            ' Type
            MLI010.Fields(45).Type = 5
            ' Name
            MLI010.Fields(46).Name = "Arssellprice6"
            ' Type
            MLI010.Fields(46).Type = 5
            ' Name
            MLI010.Fields(47).Name = "Arssellprice7"
            ' Type
            MLI010.Fields(47).Type = 5
            ' Name
            MLI010.Fields(48).Name = "Arssellprice8"
            ' Type
            MLI010.Fields(48).Type = 5
            ' Name
            MLI010.Fields(49).Name = "Arssellprice9"
            ' Type
            MLI010.Fields(49).Type = 5

            ' Name
            MLI010.Indexes(0).Name = "PrimaryKey"
            ' Fields
            ' Name
            MLI010.Indexes(0).Fields(0).Name = "Arsnum"
            ' Fields
            ' Name
            MLI010.Indexes(0).Fields(1).Name = "Arsnumyear"
            ' Primary
            MLI010.Indexes(0).PrimaryKey = True

            ' This line runs only if every field and index above was set without error. MLI010 has
            ' no type 11 fields and no BitDefault entries, and SetDefault is False here, as in
            ' every definition in this file that lacks them.
            MLI010.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI009 with four fields and three indexes. The primary key is the auto-increment
    ''' Discdetkey alone. There is also a single-column index on Discdetnum and a two-column index
    ''' on Discdetnum then Discdetqty.
    ''' </summary>
    Private Sub MakeMLI009()

        Try 'MLI009 - version 4

            ' Upper bound 3 gives four fields, and the bound of 2 on the next line gives three
            ' indexes.
            ReDim MLI009.Fields(3)
            ReDim MLI009.Indexes(2)
            ' Each index's own field array is sized only after Indexes has been recreated. Bounds
            ' 0, 0 and 1 give one, one and two columns, and they must agree with the
            ' Indexes(n).Fields(k) assignments below.
            ReDim MLI009.Indexes(0).Fields(0)
            ReDim MLI009.Indexes(1).Fields(0)
            ReDim MLI009.Indexes(2).Fields(1)
            MLI009.Name = "MLI009"

            ' Name
            MLI009.Fields(0).Name = "Discdetkey"
            ' Type
            MLI009.Fields(0).Type = 3
            ' AuotoInc
            MLI009.Fields(0).AuotoInc = True
            ' Name
            MLI009.Fields(1).Name = "Discdetnum"
            ' Type
            MLI009.Fields(1).Type = 3
            ' Name
            MLI009.Fields(2).Name = "Discdetpercent"
            ' Type
            MLI009.Fields(2).Type = 5
            ' Name
            MLI009.Fields(3).Name = "Discdetqty"
            ' Type
            MLI009.Fields(3).Type = 5

            ' Name
            MLI009.Indexes(0).Name = "PrimaryKey"
            ' Fields
            ' Name
            MLI009.Indexes(0).Fields(0).Name = "Discdetkey"
            ' Primary
            MLI009.Indexes(0).PrimaryKey = True
            ' Name
            MLI009.Indexes(1).Name = "DiscdetnumKey"
            ' Fields
            ' Name
            MLI009.Indexes(1).Fields(0).Name = "Discdetnum"
            ' Name
            MLI009.Indexes(2).Name = "SecondaryKey"
            ' Fields
            ' Name
            MLI009.Indexes(2).Fields(0).Name = "Discdetnum"
            ' Fields
            ' Name
            MLI009.Indexes(2).Fields(1).Name = "Discdetqty"

            ' Reached only when nothing above threw. SetDefault is False, and MLI009 records no
            ' BitDefault entries.
            MLI009.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI008: three description fields of length 30 and a type 3 Discnum, with Discnum as
    ''' the only index column.
    ''' </summary>
    Private Sub MakeMLI008()

        Try 'MLI008 - version 4

            ' Bound 3 gives four fields, and the bound of 0 on the next line gives a single index.
            ReDim MLI008.Fields(3)
            ReDim MLI008.Indexes(0)
            ' This sole index is named DiscnumKey, not PrimaryKey. Only the PrimaryKey flag set
            ' below marks it as primary, so looking it up by the name PrimaryKey would not find
            ' it.
            ReDim MLI008.Indexes(0).Fields(0)
            MLI008.Name = "MLI008"

            ' Name
            MLI008.Fields(0).Name = "Discdesc1"
            ' Type
            MLI008.Fields(0).Type = 130
            ' Length
            MLI008.Fields(0).Len = 30
            ' Name
            MLI008.Fields(1).Name = "Discdesc2"
            ' Type
            MLI008.Fields(1).Type = 130
            ' Length
            MLI008.Fields(1).Len = 30
            ' Name
            MLI008.Fields(2).Name = "Discdesc3"
            ' Type
            MLI008.Fields(2).Type = 130
            ' Length
            MLI008.Fields(2).Len = 30
            ' Name
            MLI008.Fields(3).Name = "Discnum"
            ' Type
            MLI008.Fields(3).Type = 3

            ' Name
            MLI008.Indexes(0).Name = "DiscnumKey"
            ' Fields
            ' Name
            MLI008.Indexes(0).Fields(0).Name = "Discnum"
            ' Primary
            MLI008.Indexes(0).PrimaryKey = True

            ' Reached only if every assignment above succeeded. SetDefault is False, and no
            ' BitDefault entries exist for MLI008.
            MLI008.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI007 with 32 fields: Grpbudget, three descriptions, Grpdiscountnum, twenty-four
    ''' Grpfactor fields, Grpnum, Salesmargin and Grploc. That is 1 + 3 + 1 + 24 + 1 + 1 + 1 = 32,
    ''' which matches upper bound 31.
    ''' </summary>
    Private Sub MakeMLI007()

        Try 'MLI007 - version 4

            ' Grploc sits last at slot 31, outside the name order of the fields before it. A
            ' further field can go at the end the same way, by raising this bound to 32 and
            ' assigning Fields(32), without renumbering existing slots.
            ReDim MLI007.Fields(31)
            ' Two indexes: GrpnumKey, the primary key on the ten-character Grpnum, and
            ' GrpdiscountKey on Grpdiscountnum, which is not flagged primary.
            ReDim MLI007.Indexes(1)
            ReDim MLI007.Indexes(0).Fields(0)
            ' Both index field arrays get bound 0, so each of the two indexes has exactly one
            ' column.
            ReDim MLI007.Indexes(1).Fields(0)
            ' The factor fields below follow string order. Grpfactor1 is slot 5, Grpfactor10 to 19
            ' are slots 6 to 15, and Grpfactor2 is slot 16. Grpfactor20 to 24 are slots 17 to 21,
            ' and Grpfactor3 to 9 are slots 22 to 28.
            MLI007.Name = "MLI007"

            ' Name
            MLI007.Fields(0).Name = "Grpbudget"
            ' Type
            MLI007.Fields(0).Type = 5
            ' Name
            MLI007.Fields(1).Name = "Grpdesc1"
            ' Type
            MLI007.Fields(1).Type = 130
            ' Length
            MLI007.Fields(1).Len = 30
            ' Name
            MLI007.Fields(2).Name = "Grpdesc2"
            ' Type
            MLI007.Fields(2).Type = 130
            ' Length
            MLI007.Fields(2).Len = 30
            ' Name
            MLI007.Fields(3).Name = "Grpdesc3"
            ' Type
            MLI007.Fields(3).Type = 130
            ' Length
            MLI007.Fields(3).Len = 30
            ' Name
            MLI007.Fields(4).Name = "Grpdiscountnum"
            ' Type
            MLI007.Fields(4).Type = 3
            ' Name
            MLI007.Fields(5).Name = "Grpfactor1"
            ' Type
            MLI007.Fields(5).Type = 5
            ' Name
            MLI007.Fields(6).Name = "Grpfactor10"
            ' Type
            MLI007.Fields(6).Type = 5
            ' Name
            MLI007.Fields(7).Name = "Grpfactor11"
            ' Type
            MLI007.Fields(7).Type = 5
            ' Name
            MLI007.Fields(8).Name = "Grpfactor12"
            ' Type
            MLI007.Fields(8).Type = 5
            ' Name
            MLI007.Fields(9).Name = "Grpfactor13"
            ' Type
            MLI007.Fields(9).Type = 5
            ' Name
            MLI007.Fields(10).Name = "Grpfactor14"
            ' Type
            MLI007.Fields(10).Type = 5
            ' Name
            MLI007.Fields(11).Name = "Grpfactor15"
            ' Type
            MLI007.Fields(11).Type = 5
            ' Name
            MLI007.Fields(12).Name = "Grpfactor16"
            ' Type
            MLI007.Fields(12).Type = 5
            ' Name
            MLI007.Fields(13).Name = "Grpfactor17"
            ' Type
            MLI007.Fields(13).Type = 5
            ' Name
            MLI007.Fields(14).Name = "Grpfactor18"
            ' Type
            MLI007.Fields(14).Type = 5
            ' Name
            MLI007.Fields(15).Name = "Grpfactor19"
            ' Type
            MLI007.Fields(15).Type = 5
            ' Name
            MLI007.Fields(16).Name = "Grpfactor2"
            ' Type
            MLI007.Fields(16).Type = 5
            ' Name
            MLI007.Fields(17).Name = "Grpfactor20"
            ' Type
            MLI007.Fields(17).Type = 5
            ' Name
            MLI007.Fields(18).Name = "Grpfactor21"
            ' Type
            MLI007.Fields(18).Type = 5
            ' Name
            MLI007.Fields(19).Name = "Grpfactor22"
            ' Type
            MLI007.Fields(19).Type = 5
            ' Name
            MLI007.Fields(20).Name = "Grpfactor23"
            ' Type
            MLI007.Fields(20).Type = 5
            ' Name
            MLI007.Fields(21).Name = "Grpfactor24"
            ' Type
            MLI007.Fields(21).Type = 5
            ' Name
            MLI007.Fields(22).Name = "Grpfactor3"
            ' Type
            MLI007.Fields(22).Type = 5
            ' Name
            MLI007.Fields(23).Name = "Grpfactor4"
            ' Type
            MLI007.Fields(23).Type = 5
            ' Name
            MLI007.Fields(24).Name = "Grpfactor5"
            ' Type
            MLI007.Fields(24).Type = 5
            ' Name
            MLI007.Fields(25).Name = "Grpfactor6"
            ' Type
            MLI007.Fields(25).Type = 5
            ' Name
            MLI007.Fields(26).Name = "Grpfactor7"
            ' Type
            MLI007.Fields(26).Type = 5
            ' Name
            MLI007.Fields(27).Name = "Grpfactor8"
            ' Type
            MLI007.Fields(27).Type = 5
            ' Name
            MLI007.Fields(28).Name = "Grpfactor9"
            ' Type
            MLI007.Fields(28).Type = 5
            ' Name
            MLI007.Fields(29).Name = "Grpnum"
            ' Type
            MLI007.Fields(29).Type = 130
            ' Length
            MLI007.Fields(29).Len = 10
            ' Name
            MLI007.Fields(30).Name = "Salesmargin"
            ' Type
            MLI007.Fields(30).Type = 5
            ' Name
            MLI007.Fields(31).Name = "Grploc"
            ' Type
            MLI007.Fields(31).Type = 3

            ' Name
            MLI007.Indexes(0).Name = "GrpnumKey"
            ' Fields
            ' Name
            MLI007.Indexes(0).Fields(0).Name = "Grpnum"
            ' Primary
            MLI007.Indexes(0).PrimaryKey = True
            ' Name
            MLI007.Indexes(1).Name = "GrpdiscountKey"
            ' Fields
            ' Name
            MLI007.Indexes(1).Fields(0).Name = "Grpdiscountnum"

            ' Reached only when every field and both indexes were set. SetDefault is False, and
            ' MLI007 has no BitDefault entries.
            MLI007.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI006 with seven fields. The primary key is the auto-increment Subkey. SecondaryKey
    ''' covers Subartnum then Subsuppnr, and SubartnumKey covers Subartnum alone.
    ''' </summary>
    Private Sub MakeMLI006()

        Try 'MLI006 - version 4

            ' Subartdescex is type 203 and, like every type 203 field in this file, gets no Len.
            ' Subartdesc is type 130 with length 100.
            ReDim MLI006.Fields(6)
            ReDim MLI006.Indexes(2)
            ReDim MLI006.Indexes(0).Fields(0)
            ' SecondaryKey, index 1, is the only index with two columns, so only its field array
            ' gets bound 1. Indexes 0 and 2 get bound 0.
            ReDim MLI006.Indexes(1).Fields(1)
            ReDim MLI006.Indexes(2).Fields(0)
            MLI006.Name = "MLI006"

            ' Name
            MLI006.Fields(0).Name = "Subartdesc"
            ' Type
            MLI006.Fields(0).Type = 130
            ' Length
            MLI006.Fields(0).Len = 100
            ' Name
            MLI006.Fields(1).Name = "Subartdescex"
            ' Type
            MLI006.Fields(1).Type = 203
            ' Name
            MLI006.Fields(2).Name = "Subartnum"
            ' Type
            MLI006.Fields(2).Type = 130
            ' Length
            MLI006.Fields(2).Len = 30
            ' Name
            MLI006.Fields(3).Name = "Subkey"
            ' Type
            MLI006.Fields(3).Type = 3
            ' AuotoInc
            MLI006.Fields(3).AuotoInc = True
            ' Name
            MLI006.Fields(4).Name = "Subprice"
            ' Type
            MLI006.Fields(4).Type = 5
            ' Name
            MLI006.Fields(5).Name = "Subsupartnum"
            ' Type
            MLI006.Fields(5).Type = 130
            ' Length
            MLI006.Fields(5).Len = 30
            ' Name
            MLI006.Fields(6).Name = "Subsuppnr"
            ' Type
            MLI006.Fields(6).Type = 3

            ' Name
            MLI006.Indexes(0).Name = "PrimaryKey"
            ' Fields
            ' Name
            MLI006.Indexes(0).Fields(0).Name = "Subkey"
            ' Primary
            MLI006.Indexes(0).PrimaryKey = True
            ' Name
            MLI006.Indexes(1).Name = "SecondaryKey"
            ' Fields
            ' Name
            MLI006.Indexes(1).Fields(0).Name = "Subartnum"
            ' Fields
            ' Name
            MLI006.Indexes(1).Fields(1).Name = "Subsuppnr"
            ' Name
            MLI006.Indexes(2).Name = "SubartnumKey"
            ' Fields
            ' Name
            MLI006.Indexes(2).Fields(0).Name = "Subartnum"

            ' Reached only if nothing above threw. SetDefault is False, with no BitDefault
            ' entries.
            MLI006.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI005 with twelve fields and one index. The index is on InvNumber, named
    ''' InvNumberKey and flagged primary. InvNumber is type 3 but, unlike the single-column keys of
    ''' MLI009, MLI006 and MLI004, it is not marked AuotoInc.
    ''' </summary>
    Private Sub MakeMLI005()

        Try 'MLI005 - version 4

            ' Date Entered, Date Updated, Entered By and Updated By contain spaces and are stored
            ' exactly as written. These four names recur in MLI004 and MLI003 with the same types
            ' 7, 7, 130 and 130 and the same length 10 on both text fields.
            ReDim MLI005.Fields(11)
            ReDim MLI005.Indexes(0)
            ReDim MLI005.Indexes(0).Fields(0)
            ' The From and To groups mirror each other: Desc has length 100, Loc length 10 and Num
            ' length 30 on both sides, all type 130.
            MLI005.Name = "MLI005"

            ' Name
            MLI005.Fields(0).Name = "Date Entered"
            ' Type
            MLI005.Fields(0).Type = 7
            ' Name
            MLI005.Fields(1).Name = "Date Updated"
            ' Type
            MLI005.Fields(1).Type = 7
            ' Name
            MLI005.Fields(2).Name = "Entered By"
            ' Type
            MLI005.Fields(2).Type = 130
            ' Length
            MLI005.Fields(2).Len = 10
            ' Name
            MLI005.Fields(3).Name = "InvFromDesc"
            ' Type
            MLI005.Fields(3).Type = 130
            ' Length
            MLI005.Fields(3).Len = 100
            ' Name
            MLI005.Fields(4).Name = "InvFromLoc"
            ' Type
            MLI005.Fields(4).Type = 130
            ' Length
            MLI005.Fields(4).Len = 10
            ' Name
            MLI005.Fields(5).Name = "InvFromNum"
            ' Type
            MLI005.Fields(5).Type = 130
            ' Length
            MLI005.Fields(5).Len = 30
            ' Name
            MLI005.Fields(6).Name = "InvNumber"
            ' Type
            MLI005.Fields(6).Type = 3
            ' Name
            MLI005.Fields(7).Name = "InvOrder"
            ' Type
            MLI005.Fields(7).Type = 3
            ' Name
            MLI005.Fields(8).Name = "InvToDesc"
            ' Type
            MLI005.Fields(8).Type = 130
            ' Length
            MLI005.Fields(8).Len = 100
            ' Name
            MLI005.Fields(9).Name = "InvToLoc"
            ' Type
            MLI005.Fields(9).Type = 130
            ' Length
            MLI005.Fields(9).Len = 10
            ' Name
            MLI005.Fields(10).Name = "InvToNum"
            ' Type
            MLI005.Fields(10).Type = 130
            ' Length
            MLI005.Fields(10).Len = 30
            ' Name
            MLI005.Fields(11).Name = "Updated By"
            ' Type
            MLI005.Fields(11).Type = 130
            ' Length
            MLI005.Fields(11).Len = 10

            ' Name
            MLI005.Indexes(0).Name = "InvNumberKey"
            ' Fields
            ' Name
            MLI005.Indexes(0).Fields(0).Name = "InvNumber"
            ' Primary
            MLI005.Indexes(0).PrimaryKey = True

            ' Reached only after the index was fully set. SetDefault is False, and MLI005 records
            ' no BitDefault entries.
            MLI005.SetDefault = False

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI004 with eighteen fields and four indexes. It is one of the two definitions in
    ''' this file that record a BitDefault entry and set SetDefault to True.
    ''' </summary>
    Private Sub MakeMLI004()

        Try 'MLI004 - version 4

            ' Bound 17 gives eighteen fields, and the bound of 3 on the next line gives four
            ' indexes.
            ReDim MLI004.Fields(17)
            ReDim MLI004.Indexes(3)
            ReDim MLI004.Indexes(0).Fields(0)
            ' Index 0 has one column, and indexes 1 to 3 have two each. All three two-column
            ' indexes list TranItemNumber first, followed by TranDate, TranPostDate or TranNumber.
            ReDim MLI004.Indexes(1).Fields(1)
            ' The index names do not track their columns closely. TranDateKey is on TranItemNumber
            ' with TranDate, while TranItemDateKey is on TranItemNumber with TranPostDate.
            ReDim MLI004.Indexes(2).Fields(1)
            ' TranNumber, slot 12, is both AuotoInc and the only column of the primary index. It
            ' is also the second column of TranItemNumberKey, index 3.
            ReDim MLI004.Indexes(3).Fields(1)
            MLI004.Name = "MLI004"

            ' Name
            MLI004.Fields(0).Name = "Date Entered"
            ' Type
            MLI004.Fields(0).Type = 7
            ' Name
            MLI004.Fields(1).Name = "Date Updated"
            ' Type
            MLI004.Fields(1).Type = 7
            ' Name
            MLI004.Fields(2).Name = "Entered By"
            ' Type
            MLI004.Fields(2).Type = 130
            ' Length
            MLI004.Fields(2).Len = 10
            ' Name
            MLI004.Fields(3).Name = "TranBalance"
            ' Type
            MLI004.Fields(3).Type = 5
            ' Name
            MLI004.Fields(4).Name = "TranComment"
            ' Type
            MLI004.Fields(4).Type = 130
            ' Length
            MLI004.Fields(4).Len = 30
            ' Name
            MLI004.Fields(5).Name = "TranDate"
            ' Type
            MLI004.Fields(5).Type = 7
            ' Name
            MLI004.Fields(6).Name = "TranExcluded"
            ' Type
            MLI004.Fields(6).Type = 11
            ' Bitvalues
            ReDim Preserve MLI004.BitDefault(0)
            ' TranExcluded, slot 6, is the only type 11 field here, so BitDefault gets upper bound
            ' 0 and holds just this name. ReDim Preserve sets the bound to 0 even if an earlier
            ' call left a longer array, so repeated calls end with the same one-element list.
            MLI004.BitDefault(0) = "TranExcluded"
            ' Name
            MLI004.Fields(7).Name = "TranInwards"
            ' Type
            MLI004.Fields(7).Type = 5
            ' Name
            MLI004.Fields(8).Name = "TranItemNumber"
            ' Type
            MLI004.Fields(8).Type = 130
            ' Length
            MLI004.Fields(8).Len = 30
            ' Name
            MLI004.Fields(9).Name = "TranLocation"
            ' Type
            MLI004.Fields(9).Type = 2
            ' Name
            MLI004.Fields(10).Name = "TranLocBalance"
            ' Type
            MLI004.Fields(10).Type = 5
            ' Name
            MLI004.Fields(11).Name = "TranMode"
            ' Type
            MLI004.Fields(11).Type = 2
            ' Name
            MLI004.Fields(12).Name = "TranNumber"
            ' Type
            MLI004.Fields(12).Type = 3
            ' AuotoInc
            MLI004.Fields(12).AuotoInc = True
            ' Name
            MLI004.Fields(13).Name = "TranOrderNumber"
            ' Type
            MLI004.Fields(13).Type = 3
            ' Name
            MLI004.Fields(14).Name = "TranOutwards"
            ' Type
            MLI004.Fields(14).Type = 5
            ' Name
            MLI004.Fields(15).Name = "TranPostDate"
            ' Type
            MLI004.Fields(15).Type = 7
            ' Name
            MLI004.Fields(16).Name = "TranPrice"
            ' Type
            MLI004.Fields(16).Type = 5
            ' Name
            MLI004.Fields(17).Name = "Updated By"
            ' Type
            MLI004.Fields(17).Type = 130
            ' Length
            MLI004.Fields(17).Len = 10

            ' Name
            MLI004.Indexes(0).Name = "TranNumberKey"
            ' Fields
            ' Name
            MLI004.Indexes(0).Fields(0).Name = "TranNumber"
            ' Primary
            MLI004.Indexes(0).PrimaryKey = True
            ' Name
            MLI004.Indexes(1).Name = "TranDateKey"
            ' Fields
            ' Name
            MLI004.Indexes(1).Fields(0).Name = "TranItemNumber"
            ' Fields
            ' Name
            MLI004.Indexes(1).Fields(1).Name = "TranDate"
            ' Name
            MLI004.Indexes(2).Name = "TranItemDateKey"
            ' Fields
            ' Name
            MLI004.Indexes(2).Fields(0).Name = "TranItemNumber"
            ' Fields
            ' Name
            MLI004.Indexes(2).Fields(1).Name = "TranPostDate"
            ' Name
            MLI004.Indexes(3).Name = "TranItemNumberKey"
            ' Fields
            ' Name
            MLI004.Indexes(3).Fields(0).Name = "TranItemNumber"
            ' Fields
            ' Name
            MLI004.Indexes(3).Fields(1).Name = "TranNumber"

            ' True here, matching the BitDefault entry above. Like the False in the other methods,
            ' this line is skipped if anything earlier threw.
            MLI004.SetDefault = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds MLI003 with 38 fields and three indexes. It has five type 11 fields, each recorded in
    ''' BitDefault, the most of any definition here. The primary key is Podnum then PodKey.
    ''' </summary>
    Private Sub MakeMLI003()

        Try 'MLI003 - version 4.1.0

            ' Bound 37 gives 38 fields, and the bound of 2 on the next line gives three indexes.
            ' Fields 0 to 33 follow name order, and Wickart, Objekt, Version and NoStkTrans come
            ' after them at slots 34 to 37.
            ReDim MLI003.Fields(37)
            ReDim MLI003.Indexes(2)
            ' The primary key, index 0, has two columns, Podnum then PodKey. PodKey is type 3 but
            ' is not marked AuotoInc in this definition.
            ReDim MLI003.Indexes(0).Fields(1)
            ReDim MLI003.Indexes(1).Fields(0)
            ' Index 2, Podnumposkey, pairs Podnum with PodPos. Index 1, PodartnumKey, covers
            ' Podartnum alone.
            ReDim MLI003.Indexes(2).Fields(1)
            MLI003.Name = "MLI003"

            ' Name
            MLI003.Fields(0).Name = "Date Entered"
            ' Type
            MLI003.Fields(0).Type = 7
            ' Name
            MLI003.Fields(1).Name = "Date Updated"
            ' Type
            MLI003.Fields(1).Type = 7
            ' Name
            MLI003.Fields(2).Name = "Entered By"
            ' Type
            MLI003.Fields(2).Type = 130
            ' Length
            MLI003.Fields(2).Len = 10
            ' Name
            MLI003.Fields(3).Name = "Location"
            ' Type
            MLI003.Fields(3).Type = 2
            ' Name
            MLI003.Fields(4).Name = "OrdDQDateEntered"
            ' Type
            MLI003.Fields(4).Type = 7
            ' Name
            MLI003.Fields(5).Name = "Podartdescex"
            ' Type
            MLI003.Fields(5).Type = 203
            ' Name
            MLI003.Fields(6).Name = "Podartnum"
            ' Type
            MLI003.Fields(6).Type = 130
            ' Length
            MLI003.Fields(6).Len = 30
            ' Name
            MLI003.Fields(7).Name = "Podartnumsup"
            ' Type
            MLI003.Fields(7).Type = 130
            ' Length
            MLI003.Fields(7).Len = 30
            ' Name
            MLI003.Fields(8).Name = "Podartsupdesc"
            ' Type
            MLI003.Fields(8).Type = 130
            ' Length
            MLI003.Fields(8).Len = 100
            ' Name
            MLI003.Fields(9).Name = "Podarttext"
            ' Type
            MLI003.Fields(9).Type = 130
            ' Length
            MLI003.Fields(9).Len = 100
            ' Name
            MLI003.Fields(10).Name = "Poddescex"
            ' Type
            MLI003.Fields(10).Type = 203
            ' Name
            MLI003.Fields(11).Name = "Poddisc"
            ' Type
            MLI003.Fields(11).Type = 5
            ' Name
            MLI003.Fields(12).Name = "PodForOrdlinetotal"
            ' Type
            MLI003.Fields(12).Type = 5
            ' Name
            MLI003.Fields(13).Name = "Podfreetext"
            ' Type
            MLI003.Fields(13).Type = 11
            ' Bitvalues
            ReDim Preserve MLI003.BitDefault(0)
            ' Each ReDim Preserve bound is that field's position among the type 11 fields:
            ' Podfreetext 0, PodItemOK 1, Podprintmemo 2, Podsplitschedule 3, NoStkTrans 4.
            ' Inserting another type 11 field among them means renumbering every later bound and
            ' BitDefault index.
            MLI003.BitDefault(0) = "Podfreetext"
            ' Name
            MLI003.Fields(14).Name = "PodItemOK"
            ' Type
            MLI003.Fields(14).Type = 11
            ' Bitvalues
            ReDim Preserve MLI003.BitDefault(1)
            ' Preserve keeps entry 0 while the bound rises to 1. Without Preserve, the Podfreetext
            ' name stored just above would be lost.
            MLI003.BitDefault(1) = "PodItemOK"
            ' Name
            MLI003.Fields(15).Name = "PodKey"
            ' Type
            MLI003.Fields(15).Type = 3
            ' Name
            MLI003.Fields(16).Name = "Podmemo"
            ' Type
            MLI003.Fields(16).Type = 203
            ' Name
            MLI003.Fields(17).Name = "Podnum"
            ' Type
            MLI003.Fields(17).Type = 3
            ' Name
            MLI003.Fields(18).Name = "PodOldqtyback"
            ' Type
            MLI003.Fields(18).Type = 5
            ' Name
            MLI003.Fields(19).Name = "PodOldqtydeliv"
            ' Type
            MLI003.Fields(19).Type = 5
            ' Name
            MLI003.Fields(20).Name = "PodOrdlinetotal"
            ' Type
            MLI003.Fields(20).Type = 5
            ' Name
            MLI003.Fields(21).Name = "PodPos"
            ' Type
            MLI003.Fields(21).Type = 2
            ' Name
            MLI003.Fields(22).Name = "Podpriceforcurr"
            ' Type
            MLI003.Fields(22).Type = 5
            ' Name
            MLI003.Fields(23).Name = "Podprintmemo"
            ' Type
            MLI003.Fields(23).Type = 11
            ' Bitvalues
            ReDim Preserve MLI003.BitDefault(2)
            ' This is the third type 11 field, so the bound is 2. Entries 0 and 1 stay as set
            ' above, and this name goes into the new last slot.
            MLI003.BitDefault(2) = "Podprintmemo"
            ' Name
            MLI003.Fields(24).Name = "Podqtyback"
            ' Type
            MLI003.Fields(24).Type = 5
            ' Name
            MLI003.Fields(25).Name = "Podqtydeliv"
            ' Type
            MLI003.Fields(25).Type = 5
            ' Name
            MLI003.Fields(26).Name = "Podqtyord"
            ' Type
            MLI003.Fields(26).Type = 5
            ' Name
            MLI003.Fields(27).Name = "Podsplitschedule"
            ' Type
            MLI003.Fields(27).Type = 11
            ' Bitvalues
            ReDim Preserve MLI003.BitDefault(3)
            ' This is the fourth type 11 field, at bound 3. BitDefault order follows field order,
            ' not alphabetical order of the names.
            MLI003.BitDefault(3) = "Podsplitschedule"
            ' Name
            MLI003.Fields(28).Name = "Podsubsupnum"
            ' Type
            MLI003.Fields(28).Type = 3
            ' Name
            MLI003.Fields(29).Name = "Podunit"
            ' Type
            MLI003.Fields(29).Type = 130
            ' Length
            MLI003.Fields(29).Len = 20
            ' Name
            MLI003.Fields(30).Name = "Podunitprice"
            ' Type
            MLI003.Fields(30).Type = 5
            ' Name
            MLI003.Fields(31).Name = "Schedule"
            ' Type
            MLI003.Fields(31).Type = 7
            ' Name
            MLI003.Fields(32).Name = "Schedule Should"
            ' Type
            MLI003.Fields(32).Type = 7
            ' Name
            MLI003.Fields(33).Name = "Updated By"
            ' Type
            MLI003.Fields(33).Type = 130
            ' Length
            MLI003.Fields(33).Len = 10
            ' Name
            MLI003.Fields(34).Name = "Wickart"
            ' Type
            MLI003.Fields(34).Type = 2
            ' Name
            MLI003.Fields(35).Name = "Objekt"
            ' Type
            MLI003.Fields(35).Type = 2
            ' Name
            MLI003.Fields(36).Name = "Version"
            ' Type
            MLI003.Fields(36).Type = 130
            ' Length
            MLI003.Fields(36).Len = 5
            ' Name
            MLI003.Fields(37).Name = "NoStkTrans"
            ' Type
            MLI003.Fields(37).Type = 11
            ' Bitvalues
            ReDim Preserve MLI003.BitDefault(4)
            ' Last of the five. Because the bounds are explicit, a repeated call first cuts the
            ' array back to one element at the Podfreetext step, then regrows it, ending with the
            ' same five names.
            MLI003.BitDefault(4) = "NoStkTrans"

            ' Name
            MLI003.Indexes(0).Name = "PrimaryKey"
            ' Fields
            ' Name
            MLI003.Indexes(0).Fields(0).Name = "Podnum"
            ' Fields
            ' Name
            MLI003.Indexes(0).Fields(1).Name = "PodKey"
            ' Primary
            MLI003.Indexes(0).PrimaryKey = True
            ' Name
            MLI003.Indexes(1).Name = "PodartnumKey"
            ' Fields
            ' Name
            MLI003.Indexes(1).Fields(0).Name = "Podartnum"
            ' Name
            MLI003.Indexes(2).Name = "Podnumposkey"
            ' Fields
            ' Name
            MLI003.Indexes(2).Fields(0).Name = "Podnum"
            ' Fields
            ' Name
            MLI003.Indexes(2).Fields(1).Name = "PodPos"


            ' True, as in MLI004, the other definition with BitDefault entries. This line is not
            ' reached if any assignment above threw, and the empty Catch below then leaves
            ' SetDefault as it was.
            MLI003.SetDefault = True


        Catch ex As Exception

        End Try

    End Sub

End Class
