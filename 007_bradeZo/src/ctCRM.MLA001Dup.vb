' Builds, in memory, the column and index layout of an address-record table whose name the caller
' supplies, and stores it in the shared MLA001Dup member of ctCRM instead of returning it. The sub
' first resizes the Fields, Indexes and BitDefault arrays. It then fills 134 columns with a name,
' a type and, for fixed-length text, a length. Each of the 16 boolean columns is also listed in
' BitDefault. Six single-column, non-primary indexes are declared last. Any code that reads
' MLA001Dup gets this layout only after this sub has run, and a later call replaces it.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports mivelor.DataAccess.DataObjects.sql

Partial Public Class ctCRM
    
    '''''''''''''''''''''''''
    ' Function: Adds MLA001Dup table structure to the sTable in Acc/SQL Data Files
    '''''''''''''''''''''''''
    Private Sub CreateMLA001Dup(ByVal sTable As String)
        ' Any statement that fails is skipped and execution moves on, so an index past an array
        ' bound or an unsized array raises no exception. The slot is just left unset, and only
        ' careful reading of the assignments below catches such a gap.
        On Error Resume Next
        ' Upper bound 133 gives 134 slots, 0 through 133, and every one of them is assigned below.
        ' To add a column, raise this bound first, or the new assignments fail silently under the
        ' error handler. ReDim without Preserve also discards whatever an earlier call left in the
        ' array.
        ReDim MLA001Dup.Fields(133)
        ' Upper bound 5 gives six index entries, matching the six indexes named at the end of the
        ' sub.
        ReDim MLA001Dup.Indexes(5)
        ' Upper bound 15 gives 16 slots. Adrcheck1 to Adrcheck10 fill 0 to 9, Adrcheck11 to
        ' Adrcheck15 fill 10 to 14, and AdrInactive fills 15, so the array ends exactly full.
        ' Another boolean column needs a larger bound here.
        ReDim MLA001Dup.BitDefault(15)
        ' Each index's own Fields array has to be sized before its Fields(0).Name can be assigned.
        ' Every index here covers a single column, so all six get upper bound 0.
        ReDim MLA001Dup.Indexes(0).Fields(0)
        ReDim MLA001Dup.Indexes(1).Fields(0)
        ReDim MLA001Dup.Indexes(2).Fields(0)
        ReDim MLA001Dup.Indexes(3).Fields(0)
        ReDim MLA001Dup.Indexes(4).Fields(0)
        ReDim MLA001Dup.Indexes(5).Fields(0)
        ' The caller's table name is the only input, so the same layout can be produced under any
        ' table name. It overwrites whatever name the shared structure held from a previous call.
        MLA001Dup.Name = sTable
        ' Slots 128 and 129 are filled before slot 0, which is harmless because the array slot,
        ' not the order of statements, fixes where a field sits in Fields. FuzzyDupesID is long
        ' Unicode text and, like every adLongVarWChar column here, gets no Len.
        MLA001Dup.Fields(129).Name = "FuzzyDupesID"
        MLA001Dup.Fields(129).Type = adLongVarWChar
        MLA001Dup.Fields(128).Name = "Exnum"
        MLA001Dup.Fields(128).Type = adInteger
        ' Adrnum is a plain 4-byte integer column. It is not declared as a key here, only covered
        ' by the non-primary AdrnumKey index at the end.
        MLA001Dup.Fields(0).Name = "Adrnum"
        MLA001Dup.Fields(0).Type = adInteger
        ' The ad* type names follow ADO's data type names: adWChar is fixed-length Unicode text,
        ' so each such column sets Len in characters. Integer, date, boolean and long-text columns
        ' never set Len and keep whatever default the structure has.
        MLA001Dup.Fields(1).Name = "Adrtitle"
        MLA001Dup.Fields(1).Type = adWChar
        MLA001Dup.Fields(1).Len = 30
        MLA001Dup.Fields(2).Name = "Adrshon"
        MLA001Dup.Fields(2).Type = adWChar
        MLA001Dup.Fields(2).Len = 10
        MLA001Dup.Fields(3).Name = "Adrname"
        MLA001Dup.Fields(3).Type = adWChar
        MLA001Dup.Fields(3).Len = 50
        MLA001Dup.Fields(4).Name = "Adraddr1"
        MLA001Dup.Fields(4).Type = adWChar
        MLA001Dup.Fields(4).Len = 50
        MLA001Dup.Fields(5).Name = "Adraddr2"
        MLA001Dup.Fields(5).Type = adWChar
        MLA001Dup.Fields(5).Len = 50
        MLA001Dup.Fields(6).Name = "Adraddr3"
        MLA001Dup.Fields(6).Type = adWChar
        MLA001Dup.Fields(6).Len = 50
        MLA001Dup.Fields(7).Name = "Adraddr4"
        MLA001Dup.Fields(7).Type = adWChar
        MLA001Dup.Fields(7).Len = 50
        MLA001Dup.Fields(8).Name = "Adrzipc"
        MLA001Dup.Fields(8).Type = adWChar
        MLA001Dup.Fields(8).Len = 10
        MLA001Dup.Fields(9).Name = "Adrplace"
        MLA001Dup.Fields(9).Type = adWChar
        MLA001Dup.Fields(9).Len = 30
        MLA001Dup.Fields(10).Name = "Adrcount"
        MLA001Dup.Fields(10).Type = adWChar
        MLA001Dup.Fields(10).Len = 3
        MLA001Dup.Fields(11).Name = "Adrphone"
        MLA001Dup.Fields(11).Type = adWChar
        MLA001Dup.Fields(11).Len = 20
        MLA001Dup.Fields(12).Name = "AdrFax"
        MLA001Dup.Fields(12).Type = adWChar
        MLA001Dup.Fields(12).Len = 20
        MLA001Dup.Fields(13).Name = "Adrtelex"
        MLA001Dup.Fields(13).Type = adWChar
        MLA001Dup.Fields(13).Len = 20
        MLA001Dup.Fields(14).Name = "Adremail"
        MLA001Dup.Fields(14).Type = adWChar
        MLA001Dup.Fields(14).Len = 100
        MLA001Dup.Fields(15).Name = "Adrwebsite"
        MLA001Dup.Fields(15).Type = adWChar
        MLA001Dup.Fields(15).Len = 100
        MLA001Dup.Fields(16).Name = "Adrcellu"
        MLA001Dup.Fields(16).Type = adWChar
        MLA001Dup.Fields(16).Len = 20
        MLA001Dup.Fields(17).Name = "Adrpager"
        MLA001Dup.Fields(17).Type = adWChar
        MLA001Dup.Fields(17).Len = 20
        MLA001Dup.Fields(18).Name = "Adrlang"
        MLA001Dup.Fields(18).Type = adWChar
        MLA001Dup.Fields(18).Len = 1
        ' Adrmemo is long Unicode text without a length. Adrgraphics, Adrmemo2 and Adrmemo3 follow
        ' the same pattern.
        MLA001Dup.Fields(19).Name = "Adrmemo"
        MLA001Dup.Fields(19).Type = adLongVarWChar
        MLA001Dup.Fields(20).Name = "Adrcomm1"
        MLA001Dup.Fields(20).Type = adWChar
        MLA001Dup.Fields(20).Len = 50
        MLA001Dup.Fields(21).Name = "Adrcomm2"
        MLA001Dup.Fields(21).Type = adWChar
        MLA001Dup.Fields(21).Len = 50
        MLA001Dup.Fields(22).Name = "Adrcomm3"
        MLA001Dup.Fields(22).Type = adWChar
        MLA001Dup.Fields(22).Len = 50
        MLA001Dup.Fields(23).Name = "Adrcomm4"
        MLA001Dup.Fields(23).Type = adWChar
        MLA001Dup.Fields(23).Len = 50
        MLA001Dup.Fields(24).Name = "Adrcomm5"
        MLA001Dup.Fields(24).Type = adWChar
        MLA001Dup.Fields(24).Len = 50
        MLA001Dup.Fields(25).Name = "Adrcomm6"
        MLA001Dup.Fields(25).Type = adWChar
        MLA001Dup.Fields(25).Len = 50
        MLA001Dup.Fields(26).Name = "Adrcomm7"
        MLA001Dup.Fields(26).Type = adWChar
        MLA001Dup.Fields(26).Len = 50
        MLA001Dup.Fields(27).Name = "Adrcomm8"
        MLA001Dup.Fields(27).Type = adWChar
        MLA001Dup.Fields(27).Len = 50
        MLA001Dup.Fields(28).Name = "Adrcomm9"
        MLA001Dup.Fields(28).Type = adWChar
        MLA001Dup.Fields(28).Len = 50
        MLA001Dup.Fields(29).Name = "Adrcomm10"
        MLA001Dup.Fields(29).Type = adWChar
        MLA001Dup.Fields(29).Len = 50
        MLA001Dup.Fields(30).Name = "Adrgraphics"
        MLA001Dup.Fields(30).Type = adLongVarWChar
        MLA001Dup.Fields(31).Name = "Adrnum2"
        MLA001Dup.Fields(31).Type = adWChar
        MLA001Dup.Fields(31).Len = 20
        MLA001Dup.Fields(32).Name = "Adrarea"
        MLA001Dup.Fields(32).Type = adWChar
        MLA001Dup.Fields(32).Len = 20
        MLA001Dup.Fields(33).Name = "Adrlettg"
        MLA001Dup.Fields(33).Type = adWChar
        MLA001Dup.Fields(33).Len = 50
        MLA001Dup.Fields(34).Name = "Adrdate1"
        MLA001Dup.Fields(34).Type = adDate
        MLA001Dup.Fields(35).Name = "Adrdate2"
        MLA001Dup.Fields(35).Type = adDate
        MLA001Dup.Fields(36).Name = "Adrdate3"
        MLA001Dup.Fields(36).Type = adDate
        MLA001Dup.Fields(37).Name = "Adrdate4"
        MLA001Dup.Fields(37).Type = adDate
        MLA001Dup.Fields(38).Name = "Adrdate5"
        MLA001Dup.Fields(38).Type = adDate
        MLA001Dup.Fields(39).Name = "Adrdate6"
        MLA001Dup.Fields(39).Type = adDate
        MLA001Dup.Fields(40).Name = "Adrdate7"
        MLA001Dup.Fields(40).Type = adDate
        MLA001Dup.Fields(41).Name = "Adrdate8"
        MLA001Dup.Fields(41).Type = adDate
        MLA001Dup.Fields(42).Name = "Adrdate9"
        MLA001Dup.Fields(42).Type = adDate
        MLA001Dup.Fields(43).Name = "Adrdate10"
        MLA001Dup.Fields(43).Type = adDate
        MLA001Dup.Fields(44).Name = "Adrdate11"
        MLA001Dup.Fields(44).Type = adDate
        MLA001Dup.Fields(45).Name = "Adrdate12"
        MLA001Dup.Fields(45).Type = adDate
        MLA001Dup.Fields(46).Name = "Adrdate13"
        MLA001Dup.Fields(46).Type = adDate
        MLA001Dup.Fields(47).Name = "Adrdate14"
        MLA001Dup.Fields(47).Type = adDate
        MLA001Dup.Fields(48).Name = "Adrdate15"
        MLA001Dup.Fields(48).Type = adDate
        MLA001Dup.Fields(49).Name = "Adrdate16"
        MLA001Dup.Fields(49).Type = adDate
        MLA001Dup.Fields(50).Name = "Adrnumfield1"
        MLA001Dup.Fields(50).Type = adInteger
        MLA001Dup.Fields(51).Name = "Adrnumfield2"
        MLA001Dup.Fields(51).Type = adInteger
        MLA001Dup.Fields(52).Name = "Adrnumfield3"
        MLA001Dup.Fields(52).Type = adInteger
        MLA001Dup.Fields(53).Name = "Adrnumfield4"
        MLA001Dup.Fields(53).Type = adInteger
        MLA001Dup.Fields(54).Name = "Adrnumfield5"
        MLA001Dup.Fields(54).Type = adInteger
        MLA001Dup.Fields(55).Name = "Adrnumfield6"
        MLA001Dup.Fields(55).Type = adInteger
        MLA001Dup.Fields(56).Name = "Adrnumfield7"
        MLA001Dup.Fields(56).Type = adInteger
        MLA001Dup.Fields(57).Name = "Adrnumfield8"
        MLA001Dup.Fields(57).Type = adInteger
        
        ' Each adBoolean column is also written into the next free BitDefault slot, so that array
        ' holds the names of all bit columns in order. When a boolean column is added or removed,
        ' Fields, BitDefault and the BitDefault bound must change together.
        MLA001Dup.Fields(58).Name = "Adrcheck1"
        MLA001Dup.Fields(58).Type = adBoolean
        ' The string stored here must match the Name just given to the field, since BitDefault
        ' refers to columns only by name.
        MLA001Dup.BitDefault(0) = "Adrcheck1"
        MLA001Dup.Fields(59).Name = "Adrcheck2"
        MLA001Dup.Fields(59).Type = adBoolean
        MLA001Dup.BitDefault(1) = "Adrcheck2"
        MLA001Dup.Fields(60).Name = "Adrcheck3"
        MLA001Dup.Fields(60).Type = adBoolean
        MLA001Dup.BitDefault(2) = "Adrcheck3"
        MLA001Dup.Fields(61).Name = "Adrcheck4"
        MLA001Dup.Fields(61).Type = adBoolean
        MLA001Dup.BitDefault(3) = "Adrcheck4"
        MLA001Dup.Fields(62).Name = "Adrcheck5"
        MLA001Dup.Fields(62).Type = adBoolean
        MLA001Dup.BitDefault(4) = "Adrcheck5"
        MLA001Dup.Fields(63).Name = "Adrcheck6"
        MLA001Dup.Fields(63).Type = adBoolean
        MLA001Dup.BitDefault(5) = "Adrcheck6"
        MLA001Dup.Fields(64).Name = "Adrcheck7"
        MLA001Dup.Fields(64).Type = adBoolean
        MLA001Dup.BitDefault(6) = "Adrcheck7"
        MLA001Dup.Fields(65).Name = "Adrcheck8"
        MLA001Dup.Fields(65).Type = adBoolean
        MLA001Dup.BitDefault(7) = "Adrcheck8"
        MLA001Dup.Fields(66).Name = "Adrcheck9"
        MLA001Dup.Fields(66).Type = adBoolean
        MLA001Dup.BitDefault(8) = "Adrcheck9"
        MLA001Dup.Fields(67).Name = "Adrcheck10"
        MLA001Dup.Fields(67).Type = adBoolean
        MLA001Dup.BitDefault(9) = "Adrcheck10"
        ' Adrpagecall and Adrpagecall2 are the only 2-byte integer columns in the layout.
        MLA001Dup.Fields(68).Name = "Adrpagecall"
        MLA001Dup.Fields(68).Type = adSmallInt
        MLA001Dup.Fields(69).Name = "Adrpagecall2"
        MLA001Dup.Fields(69).Type = adSmallInt
        ' This name and the audit columns Entered By, Date Updated and Updated By contain a space,
        ' so any SQL text built from them must use delimited identifiers.
        MLA001Dup.Fields(70).Name = "Date Entered"
        MLA001Dup.Fields(70).Type = adDate
        MLA001Dup.Fields(71).Name = "Entered By"
        MLA001Dup.Fields(71).Type = adWChar
        MLA001Dup.Fields(71).Len = 10
        MLA001Dup.Fields(72).Name = "Date Updated"
        MLA001Dup.Fields(72).Type = adDate
        MLA001Dup.Fields(73).Name = "Updated By"
        MLA001Dup.Fields(73).Type = adWChar
        MLA001Dup.Fields(73).Len = 10
        ' EntryID, at 250 characters, is the widest fixed-length text column in the layout.
        MLA001Dup.Fields(74).Name = "EntryID"
        MLA001Dup.Fields(74).Type = adWChar
        MLA001Dup.Fields(74).Len = 250
        MLA001Dup.Fields(75).Name = "Bonus"
        MLA001Dup.Fields(75).Type = adWChar
        MLA001Dup.Fields(75).Len = 100
        MLA001Dup.Fields(76).Name = "Financial"
        MLA001Dup.Fields(76).Type = adInteger
        MLA001Dup.Fields(77).Name = "Qualification"
        MLA001Dup.Fields(77).Type = adInteger
        MLA001Dup.Fields(78).Name = "Diseases"
        MLA001Dup.Fields(78).Type = adInteger
        ' From here the numbered series continue where the earlier blocks stopped. Adrcomm resumes
        ' at 11 after slots 20 to 29, Adrdate at 17 after slots 34 to 49, Adrnumfield at 9 after
        ' slots 50 to 57, and Adrcheck at 11 after slots 58 to 67.
        MLA001Dup.Fields(79).Name = "Adrcomm11"
        MLA001Dup.Fields(79).Type = adWChar
        MLA001Dup.Fields(79).Len = 50
        MLA001Dup.Fields(80).Name = "Adrcomm12"
        MLA001Dup.Fields(80).Type = adWChar
        MLA001Dup.Fields(80).Len = 50
        MLA001Dup.Fields(81).Name = "Adrcomm13"
        MLA001Dup.Fields(81).Type = adWChar
        MLA001Dup.Fields(81).Len = 50
        MLA001Dup.Fields(82).Name = "Adrcomm14"
        MLA001Dup.Fields(82).Type = adWChar
        MLA001Dup.Fields(82).Len = 50
        MLA001Dup.Fields(83).Name = "Adrcomm15"
        MLA001Dup.Fields(83).Type = adWChar
        MLA001Dup.Fields(83).Len = 50
        MLA001Dup.Fields(84).Name = "Adrcomm16"
        MLA001Dup.Fields(84).Type = adWChar
        MLA001Dup.Fields(84).Len = 50
        MLA001Dup.Fields(85).Name = "Adrcomm17"
        MLA001Dup.Fields(85).Type = adWChar
        MLA001Dup.Fields(85).Len = 50
        MLA001Dup.Fields(86).Name = "Adrcomm18"
        MLA001Dup.Fields(86).Type = adWChar
        MLA001Dup.Fields(86).Len = 50
        MLA001Dup.Fields(87).Name = "Adrcomm19"
        MLA001Dup.Fields(87).Type = adWChar
        MLA001Dup.Fields(87).Len = 50
        MLA001Dup.Fields(88).Name = "Adrcomm20"
        MLA001Dup.Fields(88).Type = adWChar
        MLA001Dup.Fields(88).Len = 50
        MLA001Dup.Fields(89).Name = "Adrcomm21"
        MLA001Dup.Fields(89).Type = adWChar
        MLA001Dup.Fields(89).Len = 50
        MLA001Dup.Fields(90).Name = "Adrcomm22"
        MLA001Dup.Fields(90).Type = adWChar
        MLA001Dup.Fields(90).Len = 50
        MLA001Dup.Fields(91).Name = "Adrcomm23"
        MLA001Dup.Fields(91).Type = adWChar
        MLA001Dup.Fields(91).Len = 50
        MLA001Dup.Fields(92).Name = "Adrcomm24"
        MLA001Dup.Fields(92).Type = adWChar
        MLA001Dup.Fields(92).Len = 50
        MLA001Dup.Fields(93).Name = "Adrcomm25"
        MLA001Dup.Fields(93).Type = adWChar
        MLA001Dup.Fields(93).Len = 50
        MLA001Dup.Fields(94).Name = "Adrcomm26"
        MLA001Dup.Fields(94).Type = adWChar
        MLA001Dup.Fields(94).Len = 50
        MLA001Dup.Fields(95).Name = "Adrcomm27"
        MLA001Dup.Fields(95).Type = adWChar
        MLA001Dup.Fields(95).Len = 50
        MLA001Dup.Fields(96).Name = "Adrcomm28"
        MLA001Dup.Fields(96).Type = adWChar
        MLA001Dup.Fields(96).Len = 50
        MLA001Dup.Fields(97).Name = "Adrcomm29"
        MLA001Dup.Fields(97).Type = adWChar
        MLA001Dup.Fields(97).Len = 50
        MLA001Dup.Fields(98).Name = "Adrcomm30"
        MLA001Dup.Fields(98).Type = adWChar
        MLA001Dup.Fields(98).Len = 50
        ' Adrdate17 to Adrdate30 take slots 99 to 112, fourteen more date columns after the
        ' sixteen earlier ones.
        MLA001Dup.Fields(99).Name = "Adrdate17"
        MLA001Dup.Fields(99).Type = adDate
        MLA001Dup.Fields(100).Name = "Adrdate18"
        MLA001Dup.Fields(100).Type = adDate
        MLA001Dup.Fields(101).Name = "Adrdate19"
        MLA001Dup.Fields(101).Type = adDate
        MLA001Dup.Fields(102).Name = "Adrdate20"
        MLA001Dup.Fields(102).Type = adDate
        MLA001Dup.Fields(103).Name = "Adrdate21"
        MLA001Dup.Fields(103).Type = adDate
        MLA001Dup.Fields(104).Name = "Adrdate22"
        MLA001Dup.Fields(104).Type = adDate
        MLA001Dup.Fields(105).Name = "Adrdate23"
        MLA001Dup.Fields(105).Type = adDate
        MLA001Dup.Fields(106).Name = "Adrdate24"
        MLA001Dup.Fields(106).Type = adDate
        MLA001Dup.Fields(107).Name = "Adrdate25"
        MLA001Dup.Fields(107).Type = adDate
        MLA001Dup.Fields(108).Name = "Adrdate26"
        MLA001Dup.Fields(108).Type = adDate
        MLA001Dup.Fields(109).Name = "Adrdate27"
        MLA001Dup.Fields(109).Type = adDate
        MLA001Dup.Fields(110).Name = "Adrdate28"
        MLA001Dup.Fields(110).Type = adDate
        MLA001Dup.Fields(111).Name = "Adrdate29"
        MLA001Dup.Fields(111).Type = adDate
        MLA001Dup.Fields(112).Name = "Adrdate30"
        MLA001Dup.Fields(112).Type = adDate
        MLA001Dup.Fields(113).Name = "Adrnumfield9"
        MLA001Dup.Fields(113).Type = adInteger
        MLA001Dup.Fields(114).Name = "Adrnumfield10"
        MLA001Dup.Fields(114).Type = adInteger
        MLA001Dup.Fields(115).Name = "Adrnumfield11"
        MLA001Dup.Fields(115).Type = adInteger
        MLA001Dup.Fields(116).Name = "Adrnumfield12"
        MLA001Dup.Fields(116).Type = adInteger
        MLA001Dup.Fields(117).Name = "Adrnumfield13"
        MLA001Dup.Fields(117).Type = adInteger
        MLA001Dup.Fields(118).Name = "Adrnumfield14"
        MLA001Dup.Fields(118).Type = adInteger
        MLA001Dup.Fields(119).Name = "Adrnumfield15"
        MLA001Dup.Fields(119).Type = adInteger
        ' BitDefault picks up at slot 10, directly after Adrcheck10 took slot 9.
        MLA001Dup.Fields(120).Name = "Adrcheck11"
        MLA001Dup.Fields(120).Type = adBoolean
        MLA001Dup.BitDefault(10) = "Adrcheck11"
        MLA001Dup.Fields(121).Name = "Adrcheck12"
        MLA001Dup.Fields(121).Type = adBoolean
        MLA001Dup.BitDefault(11) = "Adrcheck12"
        MLA001Dup.Fields(122).Name = "Adrcheck13"
        MLA001Dup.Fields(122).Type = adBoolean
        MLA001Dup.BitDefault(12) = "Adrcheck13"
        MLA001Dup.Fields(123).Name = "Adrcheck14"
        MLA001Dup.Fields(123).Type = adBoolean
        MLA001Dup.BitDefault(13) = "Adrcheck14"
        MLA001Dup.Fields(124).Name = "Adrcheck15"
        MLA001Dup.Fields(124).Type = adBoolean
        MLA001Dup.BitDefault(14) = "Adrcheck15"
        ' Adrpicpath is fixed text of 30 characters, a limit on any path stored in it.
        MLA001Dup.Fields(125).Name = "Adrpicpath"
        MLA001Dup.Fields(125).Type = adWChar
        MLA001Dup.Fields(125).Len = 30
        ' AdrInactive is the last boolean column and takes BitDefault(15), the final slot sized at
        ' the top.
        MLA001Dup.Fields(126).Name = "AdrInactive"
        MLA001Dup.Fields(126).Type = adBoolean
        MLA001Dup.BitDefault(15) = "AdrInactive"
        ' Child, at slot 127, is the last field in the sequential run. The assignments then jump
        ' to 130, because 128 and 129 were set at the start.
        MLA001Dup.Fields(127).Name = "Child"
        MLA001Dup.Fields(127).Type = adInteger
        ' Slots 130 to 133 complete the array, so all 134 slots sized at the top are assigned by
        ' the end.
        MLA001Dup.Fields(130).Name = "Adrphone1"
        MLA001Dup.Fields(130).Type = adWChar
        MLA001Dup.Fields(130).Len = 20
        MLA001Dup.Fields(131).Name = "Adrphone2"
        MLA001Dup.Fields(131).Type = adWChar
        MLA001Dup.Fields(131).Len = 20
        MLA001Dup.Fields(132).Name = "Adrmemo2"
        MLA001Dup.Fields(132).Type = adLongVarWChar
        MLA001Dup.Fields(133).Name = "Adrmemo3"
        MLA001Dup.Fields(133).Type = adLongVarWChar
        ' Each index names its column by string, so the text must match a Fields Name exactly, for
        ' example "Adrnum" for slot 0. The six indexes cover Adrnum, Adrshon, Adrzipc, Adrplace,
        ' Adrname and Adrnum2.
        MLA001Dup.Indexes(0).Name = "AdrnumKey"
        MLA001Dup.Indexes(0).Fields(0).Name = "Adrnum"
        ' None of the six indexes is marked primary, so this layout declares no primary key at
        ' all. A key therefore does not prevent duplicate values in Adrnum or any other column.
        MLA001Dup.Indexes(0).PrimaryKey = False
        MLA001Dup.Indexes(1).Name = "AdrshonKey"
        MLA001Dup.Indexes(1).Fields(0).Name = "Adrshon"
        MLA001Dup.Indexes(1).PrimaryKey = False
        MLA001Dup.Indexes(2).Name = "AdrzipcKey"
        MLA001Dup.Indexes(2).Fields(0).Name = "Adrzipc"
        MLA001Dup.Indexes(2).PrimaryKey = False
        MLA001Dup.Indexes(3).Name = "AdrplaceKey"
        MLA001Dup.Indexes(3).Fields(0).Name = "Adrplace"
        MLA001Dup.Indexes(3).PrimaryKey = False
        MLA001Dup.Indexes(4).Name = "AdrnameKey"
        MLA001Dup.Indexes(4).Fields(0).Name = "Adrname"
        MLA001Dup.Indexes(4).PrimaryKey = False
        ' Adrnum2, the 20-character text field at slot 31, gets its own index alongside the
        ' integer Adrnum.
        MLA001Dup.Indexes(5).Name = "Adrnum2Key"
        MLA001Dup.Indexes(5).Fields(0).Name = "Adrnum2"
        MLA001Dup.Indexes(5).PrimaryKey = False
        ' SetDefault is the last value written, after all fields and indexes are in place, and for
        ' this structure it is False.
        MLA001Dup.SetDefault = False
    End Sub

End Class
