' Fills in-memory table descriptors for five tables, MLI002, MLI001, MLG004, MLCTF and MLB003,
' with one private routine per table. Each routine sets the table name, the columns with their
' type codes and text lengths, and the indexes with their key columns. Every routine follows the
' same order: it sizes the Fields and Indexes arrays and each index's own Fields array, then
' assigns columns by position, then indexes, then SetDefault. Boolean columns are also recorded by
' name in BitDefault, which grows by one slot per boolean. SetDefault is True exactly for the
' three tables that have such columns, and each routine swallows any exception, so a failure
' leaves that descriptor partly filled with no error raised.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class ctStocks
	
	'Table: MLI002
    Private Sub MakeMLI002()
        ' The whole build sits in one Try with an empty Catch, so an out-of-range index or an
        ' unsized array stops the filling at that point and the routine still returns normally,
        ' keeping whatever was set so far.
        Try
            ' ReDim takes the upper bound, not the count: Fields(36) gives 37 slots, 0 to 36,
            ' matching the last assignment to Fields(36). Adding a column means raising this bound
            ' and using the next index; writing Fields(37) with the bound left at 36 throws, and
            ' the empty Catch would silently cut off everything after it. Plain ReDim also
            ' discards earlier contents, so a second call rebuilds the descriptor from nothing.
            ReDim MLI002.Fields(36)
            ' Five index slots, 0 to 4, each later given its own Fields array before any column
            ' name is assigned to it.
            ReDim MLI002.Indexes(4)
            ' Every index in this table has one column, so each index's Fields array gets upper
            ' bound 0, a single slot; the Fields(0).Name assignments further down depend on these
            ' arrays being sized first.
            ReDim MLI002.Indexes(0).Fields(0)
            ReDim MLI002.Indexes(1).Fields(0)
            ReDim MLI002.Indexes(2).Fields(0)
            ReDim MLI002.Indexes(3).Fields(0)
            ReDim MLI002.Indexes(4).Fields(0)
            MLI002.Name = "MLI002"
            ' Each column gets a Name and a Type; only fixed text columns of type adWChar also get
            ' a Len, while boolean, numeric and adLongVarWChar columns leave Len unset.
            MLI002.Fields(0).Name = "bDelTextFlag"
            MLI002.Fields(0).Type = adBoolean
            ' ReDim Preserve grows BitDefault by one slot while keeping the names already stored,
            ' so after the seventh boolean, Return, it holds seven names in slots 0 to 6, in
            ' column order. Because each bound is a fixed number, a rerun rebuilds the same
            ' contents rather than appending.
            ReDim Preserve MLI002.BitDefault(0)
            MLI002.BitDefault(0) = "bDelTextFlag"
            MLI002.Fields(1).Name = "Date Entered"
            ' Date Entered and Date Updated share type code 7, as do Pohdatedel and Pohdatepo.
            ' Numeric type codes are written as literals, while text and boolean types use named
            ' constants.
            MLI002.Fields(1).Type = 7
            MLI002.Fields(2).Name = "Date Updated"
            MLI002.Fields(2).Type = 7
            MLI002.Fields(3).Name = "Entered By"
            MLI002.Fields(3).Type = adWChar
            ' Length 10 is the same as Updated by further down and as the Entered By and Updated
            ' By columns in MLI001 and MLG004.
            MLI002.Fields(3).Len = 10
            MLI002.Fields(4).Name = "PohAmount"
            MLI002.Fields(4).Type = 5
            MLI002.Fields(5).Name = "PohbForCurr"
            MLI002.Fields(5).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(1)
            MLI002.BitDefault(1) = "PohbForCurr"
            MLI002.Fields(6).Name = "PohBookedOK"
            MLI002.Fields(6).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(2)
            MLI002.BitDefault(2) = "PohBookedOK"
            MLI002.Fields(7).Name = "Pohcommission"
            MLI002.Fields(7).Type = adWChar
            MLI002.Fields(7).Len = 20
            MLI002.Fields(8).Name = "Pohcontact"
            MLI002.Fields(8).Type = 3
            MLI002.Fields(9).Name = "Pohcurrency"
            MLI002.Fields(9).Type = adWChar
            MLI002.Fields(9).Len = 3
            MLI002.Fields(10).Name = "Pohdatedel"
            MLI002.Fields(10).Type = 7
            MLI002.Fields(11).Name = "Pohdatepo"
            MLI002.Fields(11).Type = 7
            MLI002.Fields(12).Name = "Pohdeladnum"
            MLI002.Fields(12).Type = 3
            MLI002.Fields(13).Name = "PohDelText"
            MLI002.Fields(13).Type = adWChar
            MLI002.Fields(13).Len = 30
            MLI002.Fields(14).Name = "Pohdisc"
            MLI002.Fields(14).Type = 5
            MLI002.Fields(15).Name = "Pohexchrate"
            MLI002.Fields(15).Type = 5
            MLI002.Fields(16).Name = "Pohfoot"
            MLI002.Fields(16).Type = adLongVarWChar
            MLI002.Fields(17).Name = "Pohitemamount"
            MLI002.Fields(17).Type = 5
            MLI002.Fields(18).Name = "PohLang"
            MLI002.Fields(18).Type = adWChar
            MLI002.Fields(18).Len = 1
            MLI002.Fields(19).Name = "Pohnum"
            MLI002.Fields(19).Type = 3
            ' Pohnum is the only column in this file marked AuotoInc, and it is also the sole
            ' column of the primary key PohnumKey below.
            MLI002.Fields(19).AuotoInc = True
            MLI002.Fields(20).Name = "PohnumPO"
            MLI002.Fields(20).Type = 3
            MLI002.Fields(21).Name = "Pohnumqtn"
            MLI002.Fields(21).Type = 3
            MLI002.Fields(22).Name = "PohnumRI"
            MLI002.Fields(22).Type = 3
            MLI002.Fields(23).Name = "Pohorby"
            MLI002.Fields(23).Type = adWChar
            MLI002.Fields(23).Len = 20
            MLI002.Fields(24).Name = "Pohordernum"
            MLI002.Fields(24).Type = 3
            MLI002.Fields(25).Name = "Pohordflag"
            MLI002.Fields(25).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(3)
            MLI002.BitDefault(3) = "Pohordflag"
            MLI002.Fields(26).Name = "PohReceivedOK"
            MLI002.Fields(26).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(4)
            MLI002.BitDefault(4) = "PohReceivedOK"
            MLI002.Fields(27).Name = "Pohsales"
            MLI002.Fields(27).Type = 3
            MLI002.Fields(28).Name = "Pohship"
            MLI002.Fields(28).Type = adWChar
            MLI002.Fields(28).Len = 50
            MLI002.Fields(29).Name = "PohStatus"
            MLI002.Fields(29).Type = 3
            MLI002.Fields(30).Name = "Pohsupnum"
            MLI002.Fields(30).Type = 3
            MLI002.Fields(31).Name = "PohsupnumOK"
            MLI002.Fields(31).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(5)
            MLI002.BitDefault(5) = "PohsupnumOK"
            MLI002.Fields(32).Name = "Return"
            MLI002.Fields(32).Type = adBoolean
            ReDim Preserve MLI002.BitDefault(6)
            MLI002.BitDefault(6) = "Return"
            MLI002.Fields(33).Name = "Updated by"
            MLI002.Fields(33).Type = adWChar
            MLI002.Fields(33).Len = 10
            MLI002.Fields(34).Name = "Wickart"
            ' Wickart has type code 2 here and in MLI001, so both tables declare it alike.
            MLI002.Fields(34).Type = 2
            MLI002.Fields(35).Name = "Objekt"
            MLI002.Fields(35).Type = 2
            MLI002.Fields(36).Name = "PohSuppOrdnum"
            MLI002.Fields(36).Type = adWChar
            MLI002.Fields(36).Len = 20
            ' Indexes refer to their columns only by the name string, so renaming a column above
            ' means changing the matching string here as well.
            MLI002.Indexes(0).Name = "PohnumKey"
            MLI002.Indexes(0).Fields(0).Name = "Pohnum"
            ' Only index 0 sets PrimaryKey; indexes 1 to 4 leave it unset.
            MLI002.Indexes(0).PrimaryKey = True
            MLI002.Indexes(1).Name = "PohnumPOKey"
            MLI002.Indexes(1).Fields(0).Name = "PohnumPO"
            MLI002.Indexes(2).Name = "PohnumqtnKey"
            MLI002.Indexes(2).Fields(0).Name = "Pohnumqtn"
            MLI002.Indexes(3).Name = "PohnumRIKey"
            MLI002.Indexes(3).Fields(0).Name = "PohnumRI"
            MLI002.Indexes(4).Name = "PohsupnumKey"
            MLI002.Indexes(4).Fields(0).Name = "Pohsupnum"
            ' SetDefault is raised here, as in the other two routines that fill BitDefault.
            MLI002.SetDefault = True
        Catch excpt As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the MLI001 descriptor in the same order as MakeMLI002: size the arrays, name the
    ''' table, define 89 columns, then six indexes.
    ''' </summary>
    Private Sub MakeMLI001()
        Try
            ' Fields(88) gives 89 column slots; as in MakeMLI002, a column added past 88 needs
            ' this bound raised first.
            ReDim MLI001.Fields(88)
            ReDim MLI001.Indexes(5)
            ReDim MLI001.Indexes(0).Fields(0)
            ReDim MLI001.Indexes(1).Fields(0)
            ReDim MLI001.Indexes(2).Fields(0)
            ReDim MLI001.Indexes(3).Fields(0)
            ReDim MLI001.Indexes(4).Fields(0)
            ' Index 5 is the only two-column index in this routine, so its Fields array gets bound
            ' 1 (two slots), while the others get bound 0.
            ReDim MLI001.Indexes(5).Fields(1)
            MLI001.Name = "MLI001"
            MLI001.Fields(0).Name = "Artabc"
            MLI001.Fields(0).Type = adWChar
            MLI001.Fields(0).Len = 2
            MLI001.Fields(1).Name = "Artaccountnr"
            MLI001.Fields(1).Type = adWChar
            MLI001.Fields(1).Len = 10
            MLI001.Fields(2).Name = "ArtCashItem"
            MLI001.Fields(2).Type = adBoolean
            ' BitDefault slots follow the booleans in column order, from ArtCashItem at 0 to
            ' DisableItemWeb at 10, eleven names in all. A new boolean column needs the next free
            ' slot number in both the ReDim Preserve and the assignment; reusing a number would
            ' overwrite an earlier name or shrink the array.
            ReDim Preserve MLI001.BitDefault(0)
            MLI001.BitDefault(0) = "ArtCashItem"
            MLI001.Fields(3).Name = "Artcategory"
            MLI001.Fields(3).Type = adWChar
            MLI001.Fields(3).Len = 50
            MLI001.Fields(4).Name = "ArtCC"
            MLI001.Fields(4).Type = adWChar
            MLI001.Fields(4).Len = 10
            MLI001.Fields(5).Name = "ArtCO"
            MLI001.Fields(5).Type = adWChar
            MLI001.Fields(5).Len = 10
            MLI001.Fields(6).Name = "Artcomm1"
            MLI001.Fields(6).Type = adWChar
            MLI001.Fields(6).Len = 50
            ' Artcomm10 and Artcomm11 sit between Artcomm1 and Artcomm2 because positions 6 to 16
            ' follow the text order of the names, in which "10" sorts before "2". Artcomm13 to
            ' Artcomm20 are placed separately, at positions 80 to 87.
            MLI001.Fields(7).Name = "Artcomm10"
            MLI001.Fields(7).Type = adWChar
            MLI001.Fields(7).Len = 50
            MLI001.Fields(8).Name = "Artcomm11"
            MLI001.Fields(8).Type = adWChar
            MLI001.Fields(8).Len = 50
            MLI001.Fields(9).Name = "Artcomm2"
            MLI001.Fields(9).Type = adWChar
            MLI001.Fields(9).Len = 50
            MLI001.Fields(10).Name = "Artcomm3"
            MLI001.Fields(10).Type = adWChar
            MLI001.Fields(10).Len = 50
            MLI001.Fields(11).Name = "Artcomm4"
            MLI001.Fields(11).Type = adWChar
            MLI001.Fields(11).Len = 50
            MLI001.Fields(12).Name = "Artcomm5"
            MLI001.Fields(12).Type = adWChar
            MLI001.Fields(12).Len = 50
            MLI001.Fields(13).Name = "Artcomm6"
            MLI001.Fields(13).Type = adWChar
            MLI001.Fields(13).Len = 50
            MLI001.Fields(14).Name = "Artcomm7"
            MLI001.Fields(14).Type = adWChar
            MLI001.Fields(14).Len = 50
            MLI001.Fields(15).Name = "Artcomm8"
            MLI001.Fields(15).Type = adWChar
            MLI001.Fields(15).Len = 50
            MLI001.Fields(16).Name = "Artcomm9"
            MLI001.Fields(16).Type = adWChar
            MLI001.Fields(16).Len = 50
            MLI001.Fields(17).Name = "Artcountcode"
            MLI001.Fields(17).Type = adWChar
            MLI001.Fields(17).Len = 0
            MLI001.Fields(18).Name = "Artdeditem"
            MLI001.Fields(18).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(1)
            MLI001.BitDefault(1) = "Artdeditem"
            MLI001.Fields(19).Name = "Artdesl1"
            MLI001.Fields(19).Type = adWChar
            MLI001.Fields(19).Len = 100
            MLI001.Fields(20).Name = "Artdesl1ex"
            ' The ex columns use adLongVarWChar and get no Len, unlike their fixed 100-character
            ' counterparts Artdesl1 to Artdesl3.
            MLI001.Fields(20).Type = adLongVarWChar
            MLI001.Fields(21).Name = "Artdesl2"
            MLI001.Fields(21).Type = adWChar
            MLI001.Fields(21).Len = 100
            MLI001.Fields(22).Name = "Artdesl2ex"
            MLI001.Fields(22).Type = adLongVarWChar
            MLI001.Fields(23).Name = "Artdesl3"
            MLI001.Fields(23).Type = adWChar
            MLI001.Fields(23).Len = 100
            MLI001.Fields(24).Name = "Artdesl3ex"
            MLI001.Fields(24).Type = adLongVarWChar
            MLI001.Fields(25).Name = "Artdispqty"
            MLI001.Fields(25).Type = 5
            MLI001.Fields(26).Name = "Artexchrate"
            MLI001.Fields(26).Type = 5
            MLI001.Fields(27).Name = "Artfactor"
            MLI001.Fields(27).Type = 5
            MLI001.Fields(28).Name = "Artforcurrency"
            MLI001.Fields(28).Type = adWChar
            MLI001.Fields(28).Len = 3
            MLI001.Fields(29).Name = "Artgraphics"
            MLI001.Fields(29).Type = adLongVarWChar
            MLI001.Fields(30).Name = "Artgroup"
            MLI001.Fields(30).Type = adWChar
            MLI001.Fields(30).Len = 10
            MLI001.Fields(31).Name = "ArtikelType"
            MLI001.Fields(31).Type = adWChar
            MLI001.Fields(31).Len = 10
            MLI001.Fields(32).Name = "Artloc"
            MLI001.Fields(32).Type = adWChar
            MLI001.Fields(32).Len = 10
            MLI001.Fields(33).Name = "Artminstock"
            MLI001.Fields(33).Type = 5
            ' Artnum, 30 characters, is the primary key column and also the second column of
            ' ArtsupnumKey.
            MLI001.Fields(34).Name = "Artnum"
            MLI001.Fields(34).Type = adWChar
            MLI001.Fields(34).Len = 30
            MLI001.Fields(35).Name = "Artnumsup"
            MLI001.Fields(35).Type = adWChar
            MLI001.Fields(35).Len = 30
            MLI001.Fields(36).Name = "Artprice"
            MLI001.Fields(36).Type = 5
            MLI001.Fields(37).Name = "Artpurchasep"
            MLI001.Fields(37).Type = 5
            MLI001.Fields(38).Name = "Artpurprice1"
            MLI001.Fields(38).Type = 5
            MLI001.Fields(39).Name = "Artpurpricefc"
            MLI001.Fields(39).Type = 5
            MLI001.Fields(40).Name = "Artqtyfreeze"
            MLI001.Fields(40).Type = 5
            MLI001.Fields(41).Name = "Artqtylastcou"
            MLI001.Fields(41).Type = 5
            MLI001.Fields(42).Name = "Artqtyminord"
            MLI001.Fields(42).Type = 5
            MLI001.Fields(43).Name = "Artqtyonhand"
            MLI001.Fields(43).Type = 5
            MLI001.Fields(44).Name = "Artqtyonorder"
            MLI001.Fields(44).Type = 5
            MLI001.Fields(45).Name = "Artsetmember"
            MLI001.Fields(45).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(2)
            MLI001.BitDefault(2) = "Artsetmember"
            MLI001.Fields(46).Name = "Artsetnum"
            MLI001.Fields(46).Type = 3
            MLI001.Fields(47).Name = "ArtStockItem"
            MLI001.Fields(47).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(3)
            MLI001.BitDefault(3) = "ArtStockItem"
            MLI001.Fields(48).Name = "Artsupcurrency"
            MLI001.Fields(48).Type = adWChar
            MLI001.Fields(48).Len = 3
            MLI001.Fields(49).Name = "Artsupdesc"
            MLI001.Fields(49).Type = adWChar
            MLI001.Fields(49).Len = 30
            MLI001.Fields(50).Name = "Artsupdescex"
            MLI001.Fields(50).Type = adLongVarWChar
            MLI001.Fields(51).Name = "Artsupnum"
            MLI001.Fields(51).Type = 3
            MLI001.Fields(52).Name = "Arttranspo"
            MLI001.Fields(52).Type = 5
            MLI001.Fields(53).Name = "Artunit"
            MLI001.Fields(53).Type = adWChar
            MLI001.Fields(53).Len = 20
            MLI001.Fields(54).Name = "Artvatcat"
            MLI001.Fields(54).Type = adWChar
            MLI001.Fields(54).Len = 4
            MLI001.Fields(55).Name = "Artweight"
            MLI001.Fields(55).Type = 5
            MLI001.Fields(56).Name = "Date Entered"
            MLI001.Fields(56).Type = 7
            MLI001.Fields(57).Name = "Date Updated"
            MLI001.Fields(57).Type = 7
            MLI001.Fields(58).Name = "Documentation"
            MLI001.Fields(58).Type = adWChar
            MLI001.Fields(58).Len = 50
            MLI001.Fields(59).Name = "eCommerce"
            MLI001.Fields(59).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(4)
            MLI001.BitDefault(4) = "eCommerce"
            MLI001.Fields(60).Name = "Entered By"
            MLI001.Fields(60).Type = adWChar
            MLI001.Fields(60).Len = 10
            MLI001.Fields(61).Name = "Inactive"
            MLI001.Fields(61).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(5)
            MLI001.BitDefault(5) = "Inactive"
            MLI001.Fields(62).Name = "ProductionItem"
            MLI001.Fields(62).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(6)
            MLI001.BitDefault(6) = "ProductionItem"
            MLI001.Fields(63).Name = "PTWeeks"
            MLI001.Fields(63).Type = 5
            MLI001.Fields(64).Name = "Running Time"
            MLI001.Fields(64).Type = 5
            MLI001.Fields(65).Name = "Seriennummer"
            MLI001.Fields(65).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(7)
            MLI001.BitDefault(7) = "Seriennummer"
            MLI001.Fields(66).Name = "Updated By"
            MLI001.Fields(66).Type = adWChar
            MLI001.Fields(66).Len = 10
            MLI001.Fields(67).Name = "Verschleissteil"
            MLI001.Fields(67).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(8)
            MLI001.BitDefault(8) = "Verschleissteil"
            MLI001.Fields(68).Name = "Version"
            MLI001.Fields(68).Type = adWChar
            MLI001.Fields(68).Len = 5
            MLI001.Fields(69).Name = "Wickart"
            MLI001.Fields(69).Type = 2
            ' The three Artselpricefc and Artselforcurrency pairs at 70 to 75 repeat one pattern:
            ' a type-5 amount followed by a 3-character currency, the same length as
            ' Artforcurrency and Artsupcurrency.
            MLI001.Fields(70).Name = "Artselpricefc"
            MLI001.Fields(70).Type = 5
            MLI001.Fields(71).Name = "Artselforcurrency"
            MLI001.Fields(71).Type = adWChar
            MLI001.Fields(71).Len = 3
            MLI001.Fields(72).Name = "Artselpricefc2"
            MLI001.Fields(72).Type = 5
            MLI001.Fields(73).Name = "Artselforcurrency2"
            MLI001.Fields(73).Type = adWChar
            MLI001.Fields(73).Len = 3
            MLI001.Fields(74).Name = "Artselpricefc3"
            MLI001.Fields(74).Type = 5
            MLI001.Fields(75).Name = "Artselforcurrency3"
            MLI001.Fields(75).Type = adWChar
            MLI001.Fields(75).Len = 3
            MLI001.Fields(76).Name = "ArtNodispqty"
            MLI001.Fields(76).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(9)
            MLI001.BitDefault(9) = "ArtNodispqty"
            MLI001.Fields(77).Name = "ArtMemo"
            MLI001.Fields(77).Type = adLongVarWChar
            MLI001.Fields(78).Name = "DisableItemWeb"
            MLI001.Fields(78).Type = adBoolean
            ReDim Preserve MLI001.BitDefault(10)
            MLI001.BitDefault(10) = "DisableItemWeb"
            MLI001.Fields(79).Name = "WebCatID"
            MLI001.Fields(79).Type = 3
            MLI001.Fields(80).Name = "Artcomm13"
            MLI001.Fields(80).Type = adWChar
            MLI001.Fields(80).Len = 50
            MLI001.Fields(81).Name = "Artcomm14"
            MLI001.Fields(81).Type = adWChar
            MLI001.Fields(81).Len = 50
            MLI001.Fields(82).Name = "Artcomm15"
            MLI001.Fields(82).Type = adWChar
            MLI001.Fields(82).Len = 50
            MLI001.Fields(83).Name = "Artcomm16"
            MLI001.Fields(83).Type = adWChar
            MLI001.Fields(83).Len = 50
            MLI001.Fields(84).Name = "Artcomm17"
            MLI001.Fields(84).Type = adWChar
            MLI001.Fields(84).Len = 50
            MLI001.Fields(85).Name = "Artcomm18"
            MLI001.Fields(85).Type = adWChar
            MLI001.Fields(85).Len = 50
            MLI001.Fields(86).Name = "Artcomm19"
            MLI001.Fields(86).Type = adWChar
            MLI001.Fields(86).Len = 50
            MLI001.Fields(87).Name = "Artcomm20"
            MLI001.Fields(87).Type = adWChar
            MLI001.Fields(87).Len = 50
            MLI001.Fields(88).Name = "Artacctexpense"
            MLI001.Fields(88).Type = adWChar
            MLI001.Fields(88).Len = 10
            ' ArtnumKey is the primary key on Artnum alone; indexes 1 to 4 each have one column
            ' and leave PrimaryKey unset.
            MLI001.Indexes(0).Name = "ArtnumKey"
            MLI001.Indexes(0).Fields(0).Name = "Artnum"
            MLI001.Indexes(0).PrimaryKey = True
            MLI001.Indexes(1).Name = "ArtcountcodeKey"
            MLI001.Indexes(1).Fields(0).Name = "Artcountcode"
            MLI001.Indexes(2).Name = "Artdesl1Key"
            MLI001.Indexes(2).Fields(0).Name = "Artdesl1"
            MLI001.Indexes(3).Name = "ArtgroupKey"
            MLI001.Indexes(3).Fields(0).Name = "Artgroup"
            MLI001.Indexes(4).Name = "ArtlocKey"
            MLI001.Indexes(4).Fields(0).Name = "Artloc"
            ' ArtsupnumKey lists Artsupnum in slot 0 and Artnum in slot 1, using the two slots
            ' sized earlier; without that bound of 1, assigning Fields(1) would throw and end the
            ' routine here.
            MLI001.Indexes(5).Name = "ArtsupnumKey"
            MLI001.Indexes(5).Fields(0).Name = "Artsupnum"
            MLI001.Indexes(5).Fields(1).Name = "Artnum"
            ' SetDefault is True here too, in step with the eleven BitDefault entries.
            MLI001.SetDefault = True
        Catch excpt As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the MLG004 descriptor: 16 columns at positions 0 to 15 and a single index, the
    ''' primary key on Vatcat.
    ''' </summary>
    Private Sub MakeMLG004()
        Try
            ReDim MLG004.Fields(15)
            ReDim MLG004.Indexes(0)
            ReDim MLG004.Indexes(0).Fields(0)
            MLG004.Name = "MLG004"
            MLG004.Fields(0).Name = "Date Entered"
            MLG004.Fields(0).Type = 7
            MLG004.Fields(1).Name = "Date Updated"
            MLG004.Fields(1).Type = 7
            MLG004.Fields(2).Name = "Entered By"
            MLG004.Fields(2).Type = adWChar
            MLG004.Fields(2).Len = 10
            MLG004.Fields(3).Name = "Updated By"
            MLG004.Fields(3).Type = adWChar
            MLG004.Fields(3).Len = 10
            ' Vatcat has length 4, the same as Artvatcat in MLI001.
            MLG004.Fields(4).Name = "Vatcat"
            MLG004.Fields(4).Type = adWChar
            MLG004.Fields(4).Len = 4
            MLG004.Fields(5).Name = "Vatdeduct"
            MLG004.Fields(5).Type = adBoolean
            ' The three boolean columns fill BitDefault slots 0 to 2 in column order: Vatdeduct,
            ' Vatinclu, Vatinvest.
            ReDim Preserve MLG004.BitDefault(0)
            MLG004.BitDefault(0) = "Vatdeduct"
            MLG004.Fields(6).Name = "Vatdeductp"
            MLG004.Fields(6).Type = 5
            MLG004.Fields(7).Name = "Vatinclu"
            MLG004.Fields(7).Type = adBoolean
            ReDim Preserve MLG004.BitDefault(1)
            MLG004.BitDefault(1) = "Vatinclu"
            MLG004.Fields(8).Name = "Vatinvest"
            MLG004.Fields(8).Type = adBoolean
            ReDim Preserve MLG004.BitDefault(2)
            MLG004.BitDefault(2) = "Vatinvest"
            MLG004.Fields(9).Name = "VATKZ"
            MLG004.Fields(9).Type = adWChar
            MLG004.Fields(9).Len = 3
            MLG004.Fields(10).Name = "Vatnumvat"
            MLG004.Fields(10).Type = adWChar
            MLG004.Fields(10).Len = 10
            MLG004.Fields(11).Name = "Vatpercent"
            MLG004.Fields(11).Type = 5
            MLG004.Fields(12).Name = "Vattext"
            MLG004.Fields(12).Type = adWChar
            MLG004.Fields(12).Len = 30
            MLG004.Fields(13).Name = "Vattext2"
            MLG004.Fields(13).Type = adWChar
            MLG004.Fields(13).Len = 30
            MLG004.Fields(14).Name = "Vattext3"
            MLG004.Fields(14).Type = adWChar
            MLG004.Fields(14).Len = 30
            MLG004.Fields(15).Name = "Vattype"
            MLG004.Fields(15).Type = adWChar
            MLG004.Fields(15).Len = 1
            MLG004.Indexes(0).Name = "VatcatKey"
            MLG004.Indexes(0).Fields(0).Name = "Vatcat"
            ' The single index is also the primary key, so Vatcat is the only key column declared
            ' for this table.
            MLG004.Indexes(0).PrimaryKey = True
            MLG004.SetDefault = True
        Catch excpt As Exception
        End Try
	End Sub


	
	'Table: MLCTF
    Private Sub MakeMLCTF()
        ' Builds the two-column MLCTF descriptor, a 6-character Code and a 250-character Text,
        ' with the primary key on Code.
        Try
            ReDim MLCTF.Fields(1)
            ReDim MLCTF.Indexes(0)
            ReDim MLCTF.Indexes(0).Fields(0)
            MLCTF.Name = "MLCTF"
            MLCTF.Fields(0).Name = "Code"
            MLCTF.Fields(0).Type = adWChar
            MLCTF.Fields(0).Len = 6
            MLCTF.Fields(1).Name = "Text"
            MLCTF.Fields(1).Type = adWChar
            MLCTF.Fields(1).Len = 250
            ' The key index is named PrimaryKey rather than after its column, as in MLB003, while
            ' MLI002, MLI001 and MLG004 name their primary keys as the column plus Key.
            MLCTF.Indexes(0).Name = "PrimaryKey"
            MLCTF.Indexes(0).Fields(0).Name = "Code"
            MLCTF.Indexes(0).PrimaryKey = True
            ' SetDefault is False, and no boolean column is declared, so BitDefault is not
            ' assigned by this routine.
            MLCTF.SetDefault = False
        Catch excpt As Exception
        End Try
	End Sub
	
	
	''' <summary>
	''' Builds MLB003 with three columns given numeric type codes and two indexes: a composite
	''' primary key on UserPModNr and UserPNr, and a separate index on UserPNr alone.
	''' </summary>
	Private Sub MakeMLB003()
        Try
            ReDim MLB003.Fields(2)
            ReDim MLB003.Indexes(1)
            ' The primary key index needs two column slots, so its Fields array gets bound 1; the
            ' second index needs one, so bound 0.
            ReDim MLB003.Indexes(0).Fields(1)
            ReDim MLB003.Indexes(1).Fields(0)
            MLB003.Name = "MLB003"
            MLB003.Fields(0).Name = "UserPAccess"
            MLB003.Fields(0).Type = 2
            MLB003.Fields(1).Name = "UserPModNr"
            MLB003.Fields(1).Type = 2
            MLB003.Fields(2).Name = "UserPNr"
            MLB003.Fields(2).Type = 3
            MLB003.Indexes(0).Name = "PrimaryKey"
            ' Key columns go in the order UserPModNr then UserPNr, the reverse of their positions
            ' in Fields; UserPNrKey below adds an index led by UserPNr, which this key does not
            ' start with.
            MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
            MLB003.Indexes(0).Fields(1).Name = "UserPNr"
            MLB003.Indexes(0).PrimaryKey = True
            MLB003.Indexes(1).Name = "UserPNrKey"
            MLB003.Indexes(1).Fields(0).Name = "UserPNr"
            ' SetDefault is False, in step with the absence of boolean columns and of any
            ' BitDefault entries.
            MLB003.SetDefault = False
        Catch excpt As Exception
        End Try
	End Sub
	
End Class
