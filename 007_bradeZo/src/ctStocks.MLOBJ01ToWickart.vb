' Builds four table definitions in memory (MLOBJ01, XMLCatalog, UserDoc and Wickart). Each method
' first sizes the definition's Fields and Indexes arrays, then gives every column a name, a type
' code and, for fixed wide-character columns, a length. Boolean columns are also appended, in
' field order, to that definition's BitDefault name list. Each method ends by naming its key
' columns in one or more indexes and setting SetDefault. Each method touches only its own
' definition, but inside a method every array must be sized before its slots are filled.
Imports melraNo.innGlobal

Partial Public Class ctStocks

    ''' <summary>
    ''' Lays out 103 columns in this order: the Nr key, 20 check flags, 20 dates, a description, a
    ''' name, 20 numeric fields and 40 text fields. That makes 1 + 20 + 20 + 1 + 1 + 20 + 40 = 103,
    ''' which matches the upper bound of 102 given to Fields.
    ''' </summary>
    Private Sub MakeMLOBJ01()
        ' An exception at any step is caught and dropped. The definition then stays filled only up
        ' to the failing assignment, and the caller gets no signal.
        Try

            ' VB array bounds are inclusive, so 102 gives slots 0 to 102. A new column needs a
            ' higher bound here, or its assignment throws and lands in the Catch.
            ReDim MLOBJ01.Fields(102)
            ReDim MLOBJ01.Indexes(0)
            ' This must come after the ReDim of Indexes, because that ReDim replaces every index
            ' element. Sizing the inner Fields array first would be thrown away.
            ReDim MLOBJ01.Indexes(0).Fields(0)

            MLOBJ01.Name = "MLOBJ01"

            ' This auto-increment column is the one the PrimaryKey index names at the end of the
            ' method. Renaming it here means renaming it there too.
            MLOBJ01.Fields(0).Name = "Nr"
            MLOBJ01.Fields(0).Type = 3
            MLOBJ01.Fields(0).AuotoInc = True

            ' Slots follow the string order of the names, not their numeric suffix. Objcheck1 and
            ' then Objcheck10 to Objcheck19 fill slots 1 to 11, so Objcheck2 sits at slot 12,
            ' Objcheck20 at 13 and Objcheck3 at 14.
            MLOBJ01.Fields(1).Name = "Objcheck1"
            MLOBJ01.Fields(1).Type = adBoolean
            ' ReDim Preserve grows the list by one and keeps the names already stored. Because the
            ' first call uses bound 0, a second run of this method cuts any longer list back to
            ' one entry, so the list is rebuilt rather than doubled. For these flags the
            ' BitDefault index is always the field slot minus one.
            ReDim Preserve MLOBJ01.BitDefault(0)
            MLOBJ01.BitDefault(0) = "Objcheck1"

            MLOBJ01.Fields(2).Name = "Objcheck10"
            MLOBJ01.Fields(2).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(1)
            MLOBJ01.BitDefault(1) = "Objcheck10"

            MLOBJ01.Fields(3).Name = "Objcheck11"
            MLOBJ01.Fields(3).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(2)
            MLOBJ01.BitDefault(2) = "Objcheck11"

            MLOBJ01.Fields(4).Name = "Objcheck12"
            MLOBJ01.Fields(4).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(3)
            MLOBJ01.BitDefault(3) = "Objcheck12"

            MLOBJ01.Fields(5).Name = "Objcheck13"
            MLOBJ01.Fields(5).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(4)
            MLOBJ01.BitDefault(4) = "Objcheck13"

            MLOBJ01.Fields(6).Name = "Objcheck14"
            MLOBJ01.Fields(6).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(5)
            MLOBJ01.BitDefault(5) = "Objcheck14"

            MLOBJ01.Fields(7).Name = "Objcheck15"
            MLOBJ01.Fields(7).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(6)
            MLOBJ01.BitDefault(6) = "Objcheck15"

            MLOBJ01.Fields(8).Name = "Objcheck16"
            MLOBJ01.Fields(8).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(7)
            MLOBJ01.BitDefault(7) = "Objcheck16"

            MLOBJ01.Fields(9).Name = "Objcheck17"
            MLOBJ01.Fields(9).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(8)
            MLOBJ01.BitDefault(8) = "Objcheck17"

            MLOBJ01.Fields(10).Name = "Objcheck18"
            MLOBJ01.Fields(10).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(9)
            MLOBJ01.BitDefault(9) = "Objcheck18"

            MLOBJ01.Fields(11).Name = "Objcheck19"
            MLOBJ01.Fields(11).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(10)
            MLOBJ01.BitDefault(10) = "Objcheck19"

            MLOBJ01.Fields(12).Name = "Objcheck2"
            MLOBJ01.Fields(12).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(11)
            MLOBJ01.BitDefault(11) = "Objcheck2"

            MLOBJ01.Fields(13).Name = "Objcheck20"
            MLOBJ01.Fields(13).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(12)
            MLOBJ01.BitDefault(12) = "Objcheck20"

            MLOBJ01.Fields(14).Name = "Objcheck3"
            MLOBJ01.Fields(14).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(13)
            MLOBJ01.BitDefault(13) = "Objcheck3"

            MLOBJ01.Fields(15).Name = "Objcheck4"
            MLOBJ01.Fields(15).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(14)
            MLOBJ01.BitDefault(14) = "Objcheck4"

            MLOBJ01.Fields(16).Name = "Objcheck5"
            MLOBJ01.Fields(16).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(15)
            MLOBJ01.BitDefault(15) = "Objcheck5"

            MLOBJ01.Fields(17).Name = "Objcheck6"
            MLOBJ01.Fields(17).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(16)
            MLOBJ01.BitDefault(16) = "Objcheck6"

            MLOBJ01.Fields(18).Name = "Objcheck7"
            MLOBJ01.Fields(18).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(17)
            MLOBJ01.BitDefault(17) = "Objcheck7"

            MLOBJ01.Fields(19).Name = "Objcheck8"
            MLOBJ01.Fields(19).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(18)
            MLOBJ01.BitDefault(18) = "Objcheck8"

            MLOBJ01.Fields(20).Name = "Objcheck9"
            MLOBJ01.Fields(20).Type = adBoolean
            ReDim Preserve MLOBJ01.BitDefault(19)
            ' This is the last boolean, so BitDefault ends with 20 names at indexes 0 to 19, in
            ' the same string order as the field slots.
            MLOBJ01.BitDefault(19) = "Objcheck9"

            ' The 20 date columns all use type code 7 and set no Len. They follow the same string
            ' ordering, so Objdate2 lands at slot 32, after Objdate19.
            MLOBJ01.Fields(21).Name = "Objdate1"
            MLOBJ01.Fields(21).Type = 7

            MLOBJ01.Fields(22).Name = "Objdate10"
            MLOBJ01.Fields(22).Type = 7

            MLOBJ01.Fields(23).Name = "Objdate11"
            MLOBJ01.Fields(23).Type = 7

            MLOBJ01.Fields(24).Name = "Objdate12"
            MLOBJ01.Fields(24).Type = 7

            MLOBJ01.Fields(25).Name = "Objdate13"
            MLOBJ01.Fields(25).Type = 7

            MLOBJ01.Fields(26).Name = "Objdate14"
            MLOBJ01.Fields(26).Type = 7

            MLOBJ01.Fields(27).Name = "Objdate15"
            MLOBJ01.Fields(27).Type = 7

            MLOBJ01.Fields(28).Name = "Objdate16"
            MLOBJ01.Fields(28).Type = 7

            MLOBJ01.Fields(29).Name = "Objdate17"
            MLOBJ01.Fields(29).Type = 7

            MLOBJ01.Fields(30).Name = "Objdate18"
            MLOBJ01.Fields(30).Type = 7

            MLOBJ01.Fields(31).Name = "Objdate19"
            MLOBJ01.Fields(31).Type = 7

            MLOBJ01.Fields(32).Name = "Objdate2"
            MLOBJ01.Fields(32).Type = 7

            MLOBJ01.Fields(33).Name = "Objdate20"
            MLOBJ01.Fields(33).Type = 7

            MLOBJ01.Fields(34).Name = "Objdate3"
            MLOBJ01.Fields(34).Type = 7

            MLOBJ01.Fields(35).Name = "Objdate4"
            MLOBJ01.Fields(35).Type = 7

            MLOBJ01.Fields(36).Name = "Objdate5"
            MLOBJ01.Fields(36).Type = 7

            MLOBJ01.Fields(37).Name = "Objdate6"
            MLOBJ01.Fields(37).Type = 7

            MLOBJ01.Fields(38).Name = "Objdate7"
            MLOBJ01.Fields(38).Type = 7

            MLOBJ01.Fields(39).Name = "Objdate8"
            MLOBJ01.Fields(39).Type = 7

            MLOBJ01.Fields(40).Name = "Objdate9"
            MLOBJ01.Fields(40).Type = 7

            ' The description column gets no Len, unlike the name column below, which is a fixed
            ' wide-character column capped at 50.
            MLOBJ01.Fields(41).Name = "Objdescription"
            MLOBJ01.Fields(41).Type = adLongVarWChar

            MLOBJ01.Fields(42).Name = "Objname"
            MLOBJ01.Fields(42).Type = adWChar
            MLOBJ01.Fields(42).Len = 50

            ' The 20 numeric columns share type code 3 with the Nr key but are not auto-increment.
            ' In string order, Objnumfield2 falls at slot 54.
            MLOBJ01.Fields(43).Name = "Objnumfield1"
            MLOBJ01.Fields(43).Type = 3

            MLOBJ01.Fields(44).Name = "Objnumfield10"
            MLOBJ01.Fields(44).Type = 3

            MLOBJ01.Fields(45).Name = "Objnumfield11"
            MLOBJ01.Fields(45).Type = 3

            MLOBJ01.Fields(46).Name = "Objnumfield12"
            MLOBJ01.Fields(46).Type = 3

            MLOBJ01.Fields(47).Name = "Objnumfield13"
            MLOBJ01.Fields(47).Type = 3

            MLOBJ01.Fields(48).Name = "Objnumfield14"
            MLOBJ01.Fields(48).Type = 3

            MLOBJ01.Fields(49).Name = "Objnumfield15"
            MLOBJ01.Fields(49).Type = 3

            MLOBJ01.Fields(50).Name = "Objnumfield16"
            MLOBJ01.Fields(50).Type = 3

            MLOBJ01.Fields(51).Name = "Objnumfield17"
            MLOBJ01.Fields(51).Type = 3

            MLOBJ01.Fields(52).Name = "Objnumfield18"
            MLOBJ01.Fields(52).Type = 3

            MLOBJ01.Fields(53).Name = "Objnumfield19"
            MLOBJ01.Fields(53).Type = 3

            MLOBJ01.Fields(54).Name = "Objnumfield2"
            MLOBJ01.Fields(54).Type = 3

            MLOBJ01.Fields(55).Name = "Objnumfield20"
            MLOBJ01.Fields(55).Type = 3

            MLOBJ01.Fields(56).Name = "Objnumfield3"
            MLOBJ01.Fields(56).Type = 3

            MLOBJ01.Fields(57).Name = "Objnumfield4"
            MLOBJ01.Fields(57).Type = 3

            MLOBJ01.Fields(58).Name = "Objnumfield5"
            MLOBJ01.Fields(58).Type = 3

            MLOBJ01.Fields(59).Name = "Objnumfield6"
            MLOBJ01.Fields(59).Type = 3

            MLOBJ01.Fields(60).Name = "Objnumfield7"
            MLOBJ01.Fields(60).Type = 3

            MLOBJ01.Fields(61).Name = "Objnumfield8"
            MLOBJ01.Fields(61).Type = 3

            MLOBJ01.Fields(62).Name = "Objnumfield9"
            MLOBJ01.Fields(62).Type = 3

            ' The 40 text columns fill slots 63 to 102, and each one sets Len 50. String ordering
            ' puts Objtext4 at slot 96, after Objtext39.
            MLOBJ01.Fields(63).Name = "Objtext1"
            MLOBJ01.Fields(63).Type = adWChar
            MLOBJ01.Fields(63).Len = 50

            MLOBJ01.Fields(64).Name = "Objtext10"
            MLOBJ01.Fields(64).Type = adWChar
            MLOBJ01.Fields(64).Len = 50

            MLOBJ01.Fields(65).Name = "Objtext11"
            MLOBJ01.Fields(65).Type = adWChar
            MLOBJ01.Fields(65).Len = 50

            MLOBJ01.Fields(66).Name = "Objtext12"
            MLOBJ01.Fields(66).Type = adWChar
            MLOBJ01.Fields(66).Len = 50

            MLOBJ01.Fields(67).Name = "Objtext13"
            MLOBJ01.Fields(67).Type = adWChar
            MLOBJ01.Fields(67).Len = 50

            MLOBJ01.Fields(68).Name = "Objtext14"
            MLOBJ01.Fields(68).Type = adWChar
            MLOBJ01.Fields(68).Len = 50

            MLOBJ01.Fields(69).Name = "Objtext15"
            MLOBJ01.Fields(69).Type = adWChar
            MLOBJ01.Fields(69).Len = 50

            MLOBJ01.Fields(70).Name = "Objtext16"
            MLOBJ01.Fields(70).Type = adWChar
            MLOBJ01.Fields(70).Len = 50

            MLOBJ01.Fields(71).Name = "Objtext17"
            MLOBJ01.Fields(71).Type = adWChar
            MLOBJ01.Fields(71).Len = 50

            MLOBJ01.Fields(72).Name = "Objtext18"
            MLOBJ01.Fields(72).Type = adWChar
            MLOBJ01.Fields(72).Len = 50

            MLOBJ01.Fields(73).Name = "Objtext19"
            MLOBJ01.Fields(73).Type = adWChar
            MLOBJ01.Fields(73).Len = 50

            MLOBJ01.Fields(74).Name = "Objtext2"
            MLOBJ01.Fields(74).Type = adWChar
            MLOBJ01.Fields(74).Len = 50

            MLOBJ01.Fields(75).Name = "Objtext20"
            MLOBJ01.Fields(75).Type = adWChar
            MLOBJ01.Fields(75).Len = 50

            MLOBJ01.Fields(76).Name = "Objtext21"
            MLOBJ01.Fields(76).Type = adWChar
            MLOBJ01.Fields(76).Len = 50

            MLOBJ01.Fields(77).Name = "Objtext22"
            MLOBJ01.Fields(77).Type = adWChar
            MLOBJ01.Fields(77).Len = 50

            MLOBJ01.Fields(78).Name = "Objtext23"
            MLOBJ01.Fields(78).Type = adWChar
            MLOBJ01.Fields(78).Len = 50

            MLOBJ01.Fields(79).Name = "Objtext24"
            MLOBJ01.Fields(79).Type = adWChar
            MLOBJ01.Fields(79).Len = 50

            MLOBJ01.Fields(80).Name = "Objtext25"
            MLOBJ01.Fields(80).Type = adWChar
            MLOBJ01.Fields(80).Len = 50

            MLOBJ01.Fields(81).Name = "Objtext26"
            MLOBJ01.Fields(81).Type = adWChar
            MLOBJ01.Fields(81).Len = 50

            MLOBJ01.Fields(82).Name = "Objtext27"
            MLOBJ01.Fields(82).Type = adWChar
            MLOBJ01.Fields(82).Len = 50

            MLOBJ01.Fields(83).Name = "Objtext28"
            MLOBJ01.Fields(83).Type = adWChar
            MLOBJ01.Fields(83).Len = 50

            MLOBJ01.Fields(84).Name = "Objtext29"
            MLOBJ01.Fields(84).Type = adWChar
            MLOBJ01.Fields(84).Len = 50

            MLOBJ01.Fields(85).Name = "Objtext3"
            MLOBJ01.Fields(85).Type = adWChar
            MLOBJ01.Fields(85).Len = 50

            MLOBJ01.Fields(86).Name = "Objtext30"
            MLOBJ01.Fields(86).Type = adWChar
            MLOBJ01.Fields(86).Len = 50

            MLOBJ01.Fields(87).Name = "Objtext31"
            MLOBJ01.Fields(87).Type = adWChar
            MLOBJ01.Fields(87).Len = 50

            MLOBJ01.Fields(88).Name = "Objtext32"
            MLOBJ01.Fields(88).Type = adWChar
            MLOBJ01.Fields(88).Len = 50

            MLOBJ01.Fields(89).Name = "Objtext33"
            MLOBJ01.Fields(89).Type = adWChar
            MLOBJ01.Fields(89).Len = 50

            MLOBJ01.Fields(90).Name = "Objtext34"
            MLOBJ01.Fields(90).Type = adWChar
            MLOBJ01.Fields(90).Len = 50

            MLOBJ01.Fields(91).Name = "Objtext35"
            MLOBJ01.Fields(91).Type = adWChar
            MLOBJ01.Fields(91).Len = 50

            MLOBJ01.Fields(92).Name = "Objtext36"
            MLOBJ01.Fields(92).Type = adWChar
            MLOBJ01.Fields(92).Len = 50

            MLOBJ01.Fields(93).Name = "Objtext37"
            MLOBJ01.Fields(93).Type = adWChar
            MLOBJ01.Fields(93).Len = 50

            MLOBJ01.Fields(94).Name = "Objtext38"
            MLOBJ01.Fields(94).Type = adWChar
            MLOBJ01.Fields(94).Len = 50

            MLOBJ01.Fields(95).Name = "Objtext39"
            MLOBJ01.Fields(95).Type = adWChar
            MLOBJ01.Fields(95).Len = 50

            MLOBJ01.Fields(96).Name = "Objtext4"
            MLOBJ01.Fields(96).Type = adWChar
            MLOBJ01.Fields(96).Len = 50

            MLOBJ01.Fields(97).Name = "Objtext40"
            MLOBJ01.Fields(97).Type = adWChar
            MLOBJ01.Fields(97).Len = 50

            MLOBJ01.Fields(98).Name = "Objtext5"
            MLOBJ01.Fields(98).Type = adWChar
            MLOBJ01.Fields(98).Len = 50

            MLOBJ01.Fields(99).Name = "Objtext6"
            MLOBJ01.Fields(99).Type = adWChar
            MLOBJ01.Fields(99).Len = 50

            MLOBJ01.Fields(100).Name = "Objtext7"
            MLOBJ01.Fields(100).Type = adWChar
            MLOBJ01.Fields(100).Len = 50

            MLOBJ01.Fields(101).Name = "Objtext8"
            MLOBJ01.Fields(101).Type = adWChar
            MLOBJ01.Fields(101).Len = 50

            MLOBJ01.Fields(102).Name = "Objtext9"
            MLOBJ01.Fields(102).Type = adWChar
            MLOBJ01.Fields(102).Len = 50

            ' This is a single-column primary key on Nr, the auto-increment column in slot 0.
            MLOBJ01.Indexes(0).Name = "PrimaryKey"
            MLOBJ01.Indexes(0).Fields(0).Name = "Nr"
            MLOBJ01.Indexes(0).PrimaryKey = True

            ' SetDefault is True here, as it is for XMLCatalog and UserDoc. Only Wickart sets it
            ' to False.
            MLOBJ01.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds a 22-column definition in slots 0 to 21, with Nr as an auto-increment primary key.
    ''' These columns are listed in a fixed order rather than sorted by name.
    ''' </summary>
    Private Sub MakeXMLCatalog()
        Try

            ' Bound 21 matches the last slot used, PreisbuchNr. Adding a column means raising this
            ' bound first.
            ReDim XMLCatalog.Fields(21)
            ReDim XMLCatalog.Indexes(0)
            ReDim XMLCatalog.Indexes(0).Fields(0)
            XMLCatalog.Name = "XMLCatalog"

            XMLCatalog.Fields(0).Name = "Nr"
            XMLCatalog.Fields(0).Type = 3
            XMLCatalog.Fields(0).AuotoInc = True

            ' Level uses type code 2, while Parent and Catalog below use 3, the same code as the
            ' Nr key.
            XMLCatalog.Fields(1).Name = "Level"
            XMLCatalog.Fields(1).Type = 2

            XMLCatalog.Fields(2).Name = "Parent"
            XMLCatalog.Fields(2).Type = 3

            XMLCatalog.Fields(3).Name = "Catalog"
            XMLCatalog.Fields(3).Type = 3

            ' This definition has five boolean columns: Item, PriceIncluded, Optional, Rezeptur
            ' and SearchElement, which take BitDefault indexes 0 to 4. Here the BitDefault index
            ' does not track the field slot. For example, Item is in slot 4 but is stored at
            ' BitDefault(0).
            XMLCatalog.Fields(4).Name = "Item"
            XMLCatalog.Fields(4).Type = adBoolean
            ReDim Preserve XMLCatalog.BitDefault(0)
            XMLCatalog.BitDefault(0) = "Item"

            XMLCatalog.Fields(5).Name = "Code"
            XMLCatalog.Fields(5).Type = adWChar
            XMLCatalog.Fields(5).Len = 30

            XMLCatalog.Fields(6).Name = "Description"
            XMLCatalog.Fields(6).Type = adWChar
            XMLCatalog.Fields(6).Len = 100

            XMLCatalog.Fields(7).Name = "Menge"
            XMLCatalog.Fields(7).Type = 3

            XMLCatalog.Fields(8).Name = "PriceIncluded"
            XMLCatalog.Fields(8).Type = adBoolean
            ReDim Preserve XMLCatalog.BitDefault(1)
            XMLCatalog.BitDefault(1) = "PriceIncluded"

            XMLCatalog.Fields(9).Name = "Optional"
            XMLCatalog.Fields(9).Type = adBoolean
            ReDim Preserve XMLCatalog.BitDefault(2)
            XMLCatalog.BitDefault(2) = "Optional"

            XMLCatalog.Fields(10).Name = "Rezeptur"
            XMLCatalog.Fields(10).Type = adBoolean
            ReDim Preserve XMLCatalog.BitDefault(3)
            XMLCatalog.BitDefault(3) = "Rezeptur"

            XMLCatalog.Fields(11).Name = "RezepturItemNr"
            XMLCatalog.Fields(11).Type = adWChar
            XMLCatalog.Fields(11).Len = 30

            ' A Len of 1 limits this column to a single wide character.
            XMLCatalog.Fields(12).Name = "Zuordnung"
            XMLCatalog.Fields(12).Type = adWChar
            XMLCatalog.Fields(12).Len = 1

            XMLCatalog.Fields(13).Name = "Gruppen"
            XMLCatalog.Fields(13).Type = 3

            XMLCatalog.Fields(14).Name = "SearchElement"
            XMLCatalog.Fields(14).Type = adBoolean
            ReDim Preserve XMLCatalog.BitDefault(4)
            XMLCatalog.BitDefault(4) = "SearchElement"

            XMLCatalog.Fields(15).Name = "Information"
            XMLCatalog.Fields(15).Type = adWChar
            XMLCatalog.Fields(15).Len = 100

            XMLCatalog.Fields(16).Name = "Type"
            XMLCatalog.Fields(16).Type = 3

            ' Description1 and Description2 are long wide-character columns with no Len. The
            ' Description column in slot 6 is fixed at 100.
            XMLCatalog.Fields(17).Name = "Description1"
            XMLCatalog.Fields(17).Type = adLongVarWChar

            XMLCatalog.Fields(18).Name = "Description2"
            XMLCatalog.Fields(18).Type = adLongVarWChar

            XMLCatalog.Fields(19).Name = "IDKatalog"
            XMLCatalog.Fields(19).Type = adWChar
            XMLCatalog.Fields(19).Len = 50

            XMLCatalog.Fields(20).Name = "TxtKatalog"
            XMLCatalog.Fields(20).Type = adWChar
            XMLCatalog.Fields(20).Len = 50

            XMLCatalog.Fields(21).Name = "PreisbuchNr"
            XMLCatalog.Fields(21).Type = adWChar
            XMLCatalog.Fields(21).Len = 50

            ' The primary key covers Nr alone, the auto-increment column in slot 0.
            XMLCatalog.Indexes(0).Name = "PrimaryKey"

            XMLCatalog.Indexes(0).Fields(0).Name = "Nr"

            XMLCatalog.Indexes(0).PrimaryKey = True

            XMLCatalog.SetDefault = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds an eight-column definition with three indexes. The auto-increment Nr gets its own
    ''' NrKey index, while the primary key is a composite over UserNr, ReportType and ReportNum.
    ''' </summary>
    Private Sub MakeUserDoc()
        Try

            ReDim UserDoc.Fields(7)
            ' Bound 2 creates three index elements. Each element's Fields array is then sized on
            ' its own: one column for NrKey and three each for the other two.
            ReDim UserDoc.Indexes(2)
            ReDim UserDoc.Indexes(0).Fields(0)

            ' These ReDims of the inner arrays must follow the ReDim of Indexes above, or they
            ' would be replaced when the index elements are recreated.
            ReDim UserDoc.Indexes(1).Fields(2)

            ReDim UserDoc.Indexes(2).Fields(2)

            UserDoc.Name = "UserDoc"

            UserDoc.Fields(0).Name = "Copies"
            UserDoc.Fields(0).Type = 2

            UserDoc.Fields(1).Name = "UserNr"
            UserDoc.Fields(1).Type = 3

            ' Default is the only boolean here, so BitDefault holds one name. It is also the third
            ' column of SecondaryKey.
            UserDoc.Fields(2).Name = "Default"
            UserDoc.Fields(2).Type = adBoolean
            ReDim Preserve UserDoc.BitDefault(0)
            UserDoc.BitDefault(0) = "Default"

            UserDoc.Fields(3).Name = "Kopien"
            UserDoc.Fields(3).Type = 2

            ' Nr is auto-increment but sits in slot 4, not slot 0, and only the NrKey index covers
            ' it, not the primary key.
            UserDoc.Fields(4).Name = "Nr"
            UserDoc.Fields(4).Type = 3
            UserDoc.Fields(4).AuotoInc = True

            UserDoc.Fields(5).Name = "Originale"
            UserDoc.Fields(5).Type = 2

            UserDoc.Fields(6).Name = "ReportNum"
            UserDoc.Fields(6).Type = 3

            UserDoc.Fields(7).Name = "ReportType"
            UserDoc.Fields(7).Type = 2

            UserDoc.Indexes(0).Name = "NrKey"

            UserDoc.Indexes(0).Fields(0).Name = "Nr"

            ' The composite key lists UserNr, then ReportType, then ReportNum, and that order is
            ' kept in the inner Fields slots 0 to 2.
            UserDoc.Indexes(1).Name = "PrimaryKey"

            UserDoc.Indexes(1).Fields(0).Name = "UserNr"

            UserDoc.Indexes(1).Fields(1).Name = "ReportType"

            UserDoc.Indexes(1).Fields(2).Name = "ReportNum"

            UserDoc.Indexes(1).PrimaryKey = True

            ' SecondaryKey shares the first two columns of the primary key and ends with the
            ' boolean Default instead of ReportNum. Its PrimaryKey flag is not set.
            UserDoc.Indexes(2).Name = "SecondaryKey"

            UserDoc.Indexes(2).Fields(0).Name = "UserNr"

            UserDoc.Indexes(2).Fields(1).Name = "ReportType"

            UserDoc.Indexes(2).Fields(2).Name = "Default"

            UserDoc.SetDefault = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-column definition whose key Nr uses type code 2 and, unlike the other three
    ''' definitions, is not auto-increment. With no boolean columns, it never touches BitDefault.
    ''' </summary>
    Private Sub MakeWickart()
        Try

            ReDim Wickart.Fields(1)
            ReDim Wickart.Indexes(0)
            ReDim Wickart.Indexes(0).Fields(0)

            Wickart.Name = "Wickart"

            Wickart.Fields(0).Name = "Name"
            Wickart.Fields(0).Type = adWChar
            Wickart.Fields(0).Len = 30

            ' Nr is listed second, after Name, yet it is the only column in the PrimaryKey index
            ' below.
            Wickart.Fields(1).Name = "Nr"
            Wickart.Fields(1).Type = 2

            Wickart.Indexes(0).Name = "PrimaryKey"

            Wickart.Indexes(0).Fields(0).Name = "Nr"

            Wickart.Indexes(0).PrimaryKey = True

            ' This is the only definition in this part of the class that sets SetDefault to False.
            Wickart.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
End Class
