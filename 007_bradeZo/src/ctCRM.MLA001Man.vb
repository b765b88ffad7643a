' Fills the class member MLA001Man with the layout of one table under a caller-supplied name: 134
' field slots, six single-column indexes and a 16-entry BitDefault list. Nothing here touches a
' database; the procedure only assigns names, type codes and lengths into these arrays. The
' position of each field is fixed by its array slot, not by the order of the statements. Each
' boolean field is also listed by name in BitDefault, so the fields, the indexes and BitDefault
' must be kept in step by hand whenever a column is added, moved or renamed.
Partial Public Class ctCRM

    ''' <summary>
    ''' sTable only sets MLA001Man.Name, so the field and index layout is the same for any table
    ''' name passed in, and every call rebuilds the whole definition.
    ''' </summary>
    Private Sub CreateMLA001Man(ByVal sTable As String)
        ' --------------------------------------------------------------------------------
        ' Procedure : CreateMLA001Man
        ' Description :  MLA001 man table definition
        ' --------------------------------------------------------------------------------

        On Error Resume Next  'ignore When table exists
        ' Bound 133 gives slots 0 to 133, and every one of them is named further down. ReDim
        ' without Preserve replaces any earlier arrays, so nothing from a previous call survives.
        ' A new column needs this bound raised. Otherwise assigning slot 134 raises an
        ' out-of-range error, which On Error Resume Next skips, and the column is simply absent.
        ReDim MLA001Man.Fields(133)
        ' Bound 5 gives the six indexes 0 to 5 that are filled at the end of the procedure.
        ReDim MLA001Man.Indexes(5)
        ' 16 entries, 0 to 15, one for each adBoolean field: Adrcheck1-10, Adrcheck11-15 and
        ' AdrInactive make 10 + 5 + 1 = 16. A new boolean field needs this bound raised as well as
        ' the Fields bound.
        ReDim MLA001Man.BitDefault(15)

        ' Each index gets a one-element Fields array, so every index defined here covers exactly
        ' one column. These arrays must exist before the Fields(0).Name assignments at the end, or
        ' those assignments would error and be skipped without notice.
        ReDim MLA001Man.Indexes(0).Fields(0)
        ReDim MLA001Man.Indexes(1).Fields(0)
        ReDim MLA001Man.Indexes(2).Fields(0)
        ReDim MLA001Man.Indexes(3).Fields(0)
        ReDim MLA001Man.Indexes(4).Fields(0)
        ReDim MLA001Man.Indexes(5).Fields(0)
        ' The table name is the only part of the definition that comes from the caller.
        MLA001Man.Name = sTable

        'new FuzzyDupesID - used to temporarily cache identical addresses
        MLA001Man.Fields(129).Name = "FuzzyDupesID"
        ' Slots 129 and 128 are filled first, yet in the array they sit between Child (127) and
        ' Adrphone1 (130). Code 203 is the same code Adrmemo uses, and like the other 203 fields
        ' this one gets no Len.
        MLA001Man.Fields(129).Type = 203 'ID out of exnum and adrnum

        'new exhibition number
        MLA001Man.Fields(128).Name = "Exnum"
        ' Exnum uses code 3, the same as Adrnum, and no Len is set for it.
        MLA001Man.Fields(128).Type = 3

        MLA001Man.Fields(0).Name = "Adrnum"
        ' Adrnum at slot 0 is the column named by the AdrnumKey index at the end. Like every code
        ' 3 field here, it has no Len.
        MLA001Man.Fields(0).Type = 3

        MLA001Man.Fields(1).Name = "Adrtitle"
        MLA001Man.Fields(1).Type = adWChar
        ' Each adWChar field is given a Len, its width in characters. Fields with a numeric type
        ' code are left without one.
        MLA001Man.Fields(1).Len = 30

        MLA001Man.Fields(2).Name = "Adrshon"
        MLA001Man.Fields(2).Type = adWChar
        MLA001Man.Fields(2).Len = 10

        MLA001Man.Fields(3).Name = "Adrname"
        MLA001Man.Fields(3).Type = adWChar
        MLA001Man.Fields(3).Len = 50

        MLA001Man.Fields(4).Name = "Adraddr1"
        MLA001Man.Fields(4).Type = adWChar
        MLA001Man.Fields(4).Len = 50

        MLA001Man.Fields(5).Name = "Adraddr2"
        MLA001Man.Fields(5).Type = adWChar
        MLA001Man.Fields(5).Len = 50

        MLA001Man.Fields(6).Name = "Adraddr3"
        MLA001Man.Fields(6).Type = adWChar
        MLA001Man.Fields(6).Len = 50

        MLA001Man.Fields(7).Name = "Adraddr4"
        MLA001Man.Fields(7).Type = adWChar
        MLA001Man.Fields(7).Len = 50

        MLA001Man.Fields(8).Name = "Adrzipc"
        MLA001Man.Fields(8).Type = adWChar
        MLA001Man.Fields(8).Len = 10

        MLA001Man.Fields(9).Name = "Adrplace"
        MLA001Man.Fields(9).Type = adWChar
        MLA001Man.Fields(9).Len = 30

        MLA001Man.Fields(10).Name = "Adrcount"
        MLA001Man.Fields(10).Type = adWChar
        ' Adrcount allows only 3 characters, much narrower than the 30 to 50 used for the other
        ' address text.
        MLA001Man.Fields(10).Len = 3

        MLA001Man.Fields(11).Name = "Adrphone"
        MLA001Man.Fields(11).Type = adWChar
        MLA001Man.Fields(11).Len = 20

        MLA001Man.Fields(12).Name = "AdrFax"
        MLA001Man.Fields(12).Type = adWChar
        MLA001Man.Fields(12).Len = 20

        MLA001Man.Fields(13).Name = "Adrtelex"
        MLA001Man.Fields(13).Type = adWChar
        MLA001Man.Fields(13).Len = 20

        MLA001Man.Fields(14).Name = "Adremail"
        MLA001Man.Fields(14).Type = adWChar
        MLA001Man.Fields(14).Len = 100

        MLA001Man.Fields(15).Name = "Adrwebsite"
        MLA001Man.Fields(15).Type = adWChar
        MLA001Man.Fields(15).Len = 100

        MLA001Man.Fields(16).Name = "Adrcellu"
        MLA001Man.Fields(16).Type = adWChar
        MLA001Man.Fields(16).Len = 20

        MLA001Man.Fields(17).Name = "Adrpager"
        MLA001Man.Fields(17).Type = adWChar
        MLA001Man.Fields(17).Len = 20

        MLA001Man.Fields(18).Name = "Adrlang"
        MLA001Man.Fields(18).Type = adWChar
        MLA001Man.Fields(18).Len = 1 'letter representing language

        MLA001Man.Fields(19).Name = "Adrmemo"
        ' Fields with code 203 (Adrmemo, Adrgraphics, Adrmemo2, Adrmemo3 and FuzzyDupesID) never
        ' get a Len, unlike the adWChar fields.
        MLA001Man.Fields(19).Type = 203 'memo

        MLA001Man.Fields(20).Name = "Adrcomm1"
        MLA001Man.Fields(20).Type = adWChar
        MLA001Man.Fields(20).Len = 50

        MLA001Man.Fields(21).Name = "Adrcomm2"
        MLA001Man.Fields(21).Type = adWChar
        MLA001Man.Fields(21).Len = 50

        MLA001Man.Fields(22).Name = "Adrcomm3"
        MLA001Man.Fields(22).Type = adWChar
        MLA001Man.Fields(22).Len = 50

        MLA001Man.Fields(23).Name = "Adrcomm4"
        MLA001Man.Fields(23).Type = adWChar
        MLA001Man.Fields(23).Len = 50

        MLA001Man.Fields(24).Name = "Adrcomm5"
        MLA001Man.Fields(24).Type = adWChar
        MLA001Man.Fields(24).Len = 50

        MLA001Man.Fields(25).Name = "Adrcomm6"
        MLA001Man.Fields(25).Type = adWChar
        MLA001Man.Fields(25).Len = 50

        MLA001Man.Fields(26).Name = "Adrcomm7"
        MLA001Man.Fields(26).Type = adWChar
        MLA001Man.Fields(26).Len = 50

        MLA001Man.Fields(27).Name = "Adrcomm8"
        MLA001Man.Fields(27).Type = adWChar
        MLA001Man.Fields(27).Len = 50

        MLA001Man.Fields(28).Name = "Adrcomm9"
        MLA001Man.Fields(28).Type = adWChar
        MLA001Man.Fields(28).Len = 50

        MLA001Man.Fields(29).Name = "Adrcomm10"
        MLA001Man.Fields(29).Type = adWChar
        MLA001Man.Fields(29).Len = 50

        MLA001Man.Fields(30).Name = "Adrgraphics"
        ' Adrgraphics shares the memo code 203 rather than a fixed-width text type.
        MLA001Man.Fields(30).Type = 203



        MLA001Man.Fields(31).Name = "Adrnum2"
        MLA001Man.Fields(31).Type = adWChar
        ' Adrnum2 is text up to 20 characters, not code 3 like Adrnum. Its own index, Adrnum2Key,
        ' therefore orders string values.
        MLA001Man.Fields(31).Len = 20


        MLA001Man.Fields(32).Name = "Adrarea"
        MLA001Man.Fields(32).Type = adWChar
        MLA001Man.Fields(32).Len = 20


        MLA001Man.Fields(33).Name = "Adrlettg"
        MLA001Man.Fields(33).Type = adWChar
        MLA001Man.Fields(33).Len = 50


        MLA001Man.Fields(34).Name = "Adrdate1"
        ' Adrdate1-16 fill slots 34 to 49, all with code 7 and no Len. The series continues as
        ' Adrdate17-30 at slots 99 to 112, so the date fields are not contiguous in the array.
        MLA001Man.Fields(34).Type = 7
        MLA001Man.Fields(35).Name = "Adrdate2"
        MLA001Man.Fields(35).Type = 7
        MLA001Man.Fields(36).Name = "Adrdate3"
        MLA001Man.Fields(36).Type = 7
        MLA001Man.Fields(37).Name = "Adrdate4"
        MLA001Man.Fields(37).Type = 7
        MLA001Man.Fields(38).Name = "Adrdate5"
        MLA001Man.Fields(38).Type = 7
        MLA001Man.Fields(39).Name = "Adrdate6"
        MLA001Man.Fields(39).Type = 7
        MLA001Man.Fields(40).Name = "Adrdate7"
        MLA001Man.Fields(40).Type = 7
        MLA001Man.Fields(41).Name = "Adrdate8"
        MLA001Man.Fields(41).Type = 7
        MLA001Man.Fields(42).Name = "Adrdate9"
        MLA001Man.Fields(42).Type = 7
        MLA001Man.Fields(43).Name = "Adrdate10"
        MLA001Man.Fields(43).Type = 7
        MLA001Man.Fields(44).Name = "Adrdate11"
        MLA001Man.Fields(44).Type = 7
        MLA001Man.Fields(45).Name = "Adrdate12"
        MLA001Man.Fields(45).Type = 7
        MLA001Man.Fields(46).Name = "Adrdate13"
        MLA001Man.Fields(46).Type = 7
        MLA001Man.Fields(47).Name = "Adrdate14"
        MLA001Man.Fields(47).Type = 7
        MLA001Man.Fields(48).Name = "Adrdate15"
        MLA001Man.Fields(48).Type = 7
        MLA001Man.Fields(49).Name = "Adrdate16"
        MLA001Man.Fields(49).Type = 7


        MLA001Man.Fields(50).Name = "Adrnumfield1"
        ' Adrnumfield1-8 fill slots 50 to 57 with code 3. Adrnumfield9-15 continue the series at
        ' slots 113 to 119.
        MLA001Man.Fields(50).Type = 3
        MLA001Man.Fields(51).Name = "Adrnumfield2"
        MLA001Man.Fields(51).Type = 3
        MLA001Man.Fields(52).Name = "Adrnumfield3"
        MLA001Man.Fields(52).Type = 3
        MLA001Man.Fields(53).Name = "Adrnumfield4"
        MLA001Man.Fields(53).Type = 3
        MLA001Man.Fields(54).Name = "Adrnumfield5"
        MLA001Man.Fields(54).Type = 3
        MLA001Man.Fields(55).Name = "Adrnumfield6"
        MLA001Man.Fields(55).Type = 3
        MLA001Man.Fields(56).Name = "Adrnumfield7"
        MLA001Man.Fields(56).Type = 3
        MLA001Man.Fields(57).Name = "Adrnumfield8"
        MLA001Man.Fields(57).Type = 3


        MLA001Man.Fields(58).Name = "Adrcheck1"
        MLA001Man.Fields(58).Type = adBoolean
        ' BitDefault holds boolean field names, not slot numbers. Throughout, BitDefault(n-1) =
        ' "Adrcheckn"; for example BitDefault(4) is "Adrcheck5", which lives at field slot 62.
        ' Each string must match the field's Name exactly.
        MLA001Man.BitDefault(0) = "Adrcheck1"

        MLA001Man.Fields(59).Name = "Adrcheck2"
        MLA001Man.Fields(59).Type = adBoolean
        MLA001Man.BitDefault(1) = "Adrcheck2"

        MLA001Man.Fields(60).Name = "Adrcheck3"
        MLA001Man.Fields(60).Type = adBoolean
        MLA001Man.BitDefault(2) = "Adrcheck3"

        MLA001Man.Fields(61).Name = "Adrcheck4"
        MLA001Man.Fields(61).Type = adBoolean
        MLA001Man.BitDefault(3) = "Adrcheck4"

        MLA001Man.Fields(62).Name = "Adrcheck5"
        MLA001Man.Fields(62).Type = adBoolean
        MLA001Man.BitDefault(4) = "Adrcheck5"

        MLA001Man.Fields(63).Name = "Adrcheck6"
        MLA001Man.Fields(63).Type = adBoolean
        MLA001Man.BitDefault(5) = "Adrcheck6"

        MLA001Man.Fields(64).Name = "Adrcheck7"
        MLA001Man.Fields(64).Type = adBoolean
        MLA001Man.BitDefault(6) = "Adrcheck7"

        MLA001Man.Fields(65).Name = "Adrcheck8"
        MLA001Man.Fields(65).Type = adBoolean
        MLA001Man.BitDefault(7) = "Adrcheck8"

        MLA001Man.Fields(66).Name = "Adrcheck9"
        MLA001Man.Fields(66).Type = adBoolean
        MLA001Man.BitDefault(8) = "Adrcheck9"

        MLA001Man.Fields(67).Name = "Adrcheck10"
        MLA001Man.Fields(67).Type = adBoolean
        MLA001Man.BitDefault(9) = "Adrcheck10"


        MLA001Man.Fields(68).Name = "Adrpagecall"
        ' Adrpagecall and Adrpagecall2 are the only fields declared with code 2.
        MLA001Man.Fields(68).Type = 2

        MLA001Man.Fields(69).Name = "Adrpagecall2"
        MLA001Man.Fields(69).Type = 2


        '----------------------------------
        ' 1.5 New fields for VB interface 
        '----------------------------------
        MLA001Man.Fields(70).Name = "Date Entered"
        ' "Date Entered", "Entered By", "Date Updated" and "Updated By" are the only names here
        ' containing spaces. Any SQL text built from them has to delimit these names.
        MLA001Man.Fields(70).Type = 7


        MLA001Man.Fields(71).Name = "Entered By"
        MLA001Man.Fields(71).Type = adWChar
        MLA001Man.Fields(71).Len = 10


        MLA001Man.Fields(72).Name = "Date Updated"
        MLA001Man.Fields(72).Type = 7


        MLA001Man.Fields(73).Name = "Updated By"
        MLA001Man.Fields(73).Type = adWChar
        MLA001Man.Fields(73).Len = 10


        '-----------------------------
        ' 2.46 EntryID field for OLE 
        '-----------------------------
        MLA001Man.Fields(74).Name = "EntryID"
        MLA001Man.Fields(74).Type = adWChar
        ' EntryID, at 250 characters, is the widest adWChar field in the definition.
        MLA001Man.Fields(74).Len = 250

        '----------------------------------
        ' 10.22 Bonus fields for inncredit 
        '----------------------------------
        ' Bonus field for employees
        '---------------------------
        MLA001Man.Fields(75).Name = "Bonus"
        MLA001Man.Fields(75).Type = adWChar
        MLA001Man.Fields(75).Len = 100

        '---------------------------
        ' Financial for employees
        '---------------------------
        MLA001Man.Fields(76).Name = "Financial"
        ' Financial, Qualification and Diseases are declared with code 3 like Adrnum, not as text.
        ' Bonus, by contrast, is 100-character text.
        MLA001Man.Fields(76).Type = 3

        '---------------------------
        ' Qualification for employees
        '---------------------------
        MLA001Man.Fields(77).Name = "Qualification"
        MLA001Man.Fields(77).Type = 3


        '---------------------------
        ' Fields for employees
        '---------------------------
        MLA001Man.Fields(78).Name = "Diseases"
        MLA001Man.Fields(78).Type = 3


        ' new free text fields
        MLA001Man.Fields(79).Name = "Adrcomm11"
        MLA001Man.Fields(79).Type = adWChar
        ' Adrcomm11-30 fill slots 79 to 98 with the same 50-character width as Adrcomm1-10 at
        ' slots 20 to 29.
        MLA001Man.Fields(79).Len = 50

        MLA001Man.Fields(80).Name = "Adrcomm12"
        MLA001Man.Fields(80).Type = adWChar
        MLA001Man.Fields(80).Len = 50

        MLA001Man.Fields(81).Name = "Adrcomm13"
        MLA001Man.Fields(81).Type = adWChar
        MLA001Man.Fields(81).Len = 50

        MLA001Man.Fields(82).Name = "Adrcomm14"
        MLA001Man.Fields(82).Type = adWChar
        MLA001Man.Fields(82).Len = 50

        MLA001Man.Fields(83).Name = "Adrcomm15"
        MLA001Man.Fields(83).Type = adWChar
        MLA001Man.Fields(83).Len = 50

        MLA001Man.Fields(84).Name = "Adrcomm16"
        MLA001Man.Fields(84).Type = adWChar
        MLA001Man.Fields(84).Len = 50

        MLA001Man.Fields(85).Name = "Adrcomm17"
        MLA001Man.Fields(85).Type = adWChar
        MLA001Man.Fields(85).Len = 50

        MLA001Man.Fields(86).Name = "Adrcomm18"
        MLA001Man.Fields(86).Type = adWChar
        MLA001Man.Fields(86).Len = 50

        MLA001Man.Fields(87).Name = "Adrcomm19"
        MLA001Man.Fields(87).Type = adWChar
        MLA001Man.Fields(87).Len = 50

        MLA001Man.Fields(88).Name = "Adrcomm20"
        MLA001Man.Fields(88).Type = adWChar
        MLA001Man.Fields(88).Len = 50

        MLA001Man.Fields(89).Name = "Adrcomm21"
        MLA001Man.Fields(89).Type = adWChar
        MLA001Man.Fields(89).Len = 50

        MLA001Man.Fields(90).Name = "Adrcomm22"
        MLA001Man.Fields(90).Type = adWChar
        MLA001Man.Fields(90).Len = 50

        MLA001Man.Fields(91).Name = "Adrcomm23"
        MLA001Man.Fields(91).Type = adWChar
        MLA001Man.Fields(91).Len = 50

        MLA001Man.Fields(92).Name = "Adrcomm24"
        MLA001Man.Fields(92).Type = adWChar
        MLA001Man.Fields(92).Len = 50

        MLA001Man.Fields(93).Name = "Adrcomm25"
        MLA001Man.Fields(93).Type = adWChar
        MLA001Man.Fields(93).Len = 50

        MLA001Man.Fields(94).Name = "Adrcomm26"
        MLA001Man.Fields(94).Type = adWChar
        MLA001Man.Fields(94).Len = 50

        MLA001Man.Fields(95).Name = "Adrcomm27"
        MLA001Man.Fields(95).Type = adWChar
        MLA001Man.Fields(95).Len = 50

        MLA001Man.Fields(96).Name = "Adrcomm28"
        MLA001Man.Fields(96).Type = adWChar
        MLA001Man.Fields(96).Len = 50

        MLA001Man.Fields(97).Name = "Adrcomm29"
        MLA001Man.Fields(97).Type = adWChar
        MLA001Man.Fields(97).Len = 50

        MLA001Man.Fields(98).Name = "Adrcomm30"
        MLA001Man.Fields(98).Type = adWChar
        MLA001Man.Fields(98).Len = 50

        ' new free date fields
        MLA001Man.Fields(99).Name = "Adrdate17"
        ' Adrdate17-30 carry on the date series from slot 99 with the same code 7 as Adrdate1-16.
        MLA001Man.Fields(99).Type = 7
        MLA001Man.Fields(100).Name = "Adrdate18"
        MLA001Man.Fields(100).Type = 7
        MLA001Man.Fields(101).Name = "Adrdate19"
        MLA001Man.Fields(101).Type = 7
        MLA001Man.Fields(102).Name = "Adrdate20"
        MLA001Man.Fields(102).Type = 7
        MLA001Man.Fields(103).Name = "Adrdate21"
        MLA001Man.Fields(103).Type = 7
        MLA001Man.Fields(104).Name = "Adrdate22"
        MLA001Man.Fields(104).Type = 7
        MLA001Man.Fields(105).Name = "Adrdate23"
        MLA001Man.Fields(105).Type = 7
        MLA001Man.Fields(106).Name = "Adrdate24"
        MLA001Man.Fields(106).Type = 7
        MLA001Man.Fields(107).Name = "Adrdate25"
        MLA001Man.Fields(107).Type = 7
        MLA001Man.Fields(108).Name = "Adrdate26"
        MLA001Man.Fields(108).Type = 7
        MLA001Man.Fields(109).Name = "Adrdate27"
        MLA001Man.Fields(109).Type = 7
        MLA001Man.Fields(110).Name = "Adrdate28"
        MLA001Man.Fields(110).Type = 7
        MLA001Man.Fields(111).Name = "Adrdate29"
        MLA001Man.Fields(111).Type = 7
        MLA001Man.Fields(112).Name = "Adrdate30"
        MLA001Man.Fields(112).Type = 7

        ' new free number fields
        MLA001Man.Fields(113).Name = "Adrnumfield9"
        ' Adrnumfield9-15 carry on the number series from slot 113 with code 3.
        MLA001Man.Fields(113).Type = 3
        MLA001Man.Fields(114).Name = "Adrnumfield10"
        MLA001Man.Fields(114).Type = 3
        MLA001Man.Fields(115).Name = "Adrnumfield11"
        MLA001Man.Fields(115).Type = 3
        MLA001Man.Fields(116).Name = "Adrnumfield12"
        MLA001Man.Fields(116).Type = 3
        MLA001Man.Fields(117).Name = "Adrnumfield13"
        MLA001Man.Fields(117).Type = 3
        MLA001Man.Fields(118).Name = "Adrnumfield14"
        MLA001Man.Fields(118).Type = 3
        MLA001Man.Fields(119).Name = "Adrnumfield15"
        MLA001Man.Fields(119).Type = 3


        ' new free yesno fields
        MLA001Man.Fields(120).Name = "Adrcheck11"
        MLA001Man.Fields(120).Type = adBoolean
        ' Adrcheck11-15 take BitDefault entries 10 to 14, keeping the n-1 rule. Their field slots,
        ' 120 to 124, are not adjacent to Adrcheck1-10 at slots 58 to 67.
        MLA001Man.BitDefault(10) = "Adrcheck11"


        MLA001Man.Fields(121).Name = "Adrcheck12"
        MLA001Man.Fields(121).Type = adBoolean
        MLA001Man.BitDefault(11) = "Adrcheck12"


        MLA001Man.Fields(122).Name = "Adrcheck13"
        MLA001Man.Fields(122).Type = adBoolean
        MLA001Man.BitDefault(12) = "Adrcheck13"


        MLA001Man.Fields(123).Name = "Adrcheck14"
        MLA001Man.Fields(123).Type = adBoolean
        MLA001Man.BitDefault(13) = "Adrcheck14"


        MLA001Man.Fields(124).Name = "Adrcheck15"
        MLA001Man.Fields(124).Type = adBoolean
        MLA001Man.BitDefault(14) = "Adrcheck15"


        ' path for pictures
        MLA001Man.Fields(125).Name = "Adrpicpath"
        MLA001Man.Fields(125).Type = adWChar
        ' Adrpicpath allows only 30 characters for the whole path.
        MLA001Man.Fields(125).Len = 30


        ' inactive flag
        MLA001Man.Fields(126).Name = "AdrInactive"
        MLA001Man.Fields(126).Type = adBoolean

        ' AdrInactive takes the last BitDefault entry, 15, separate from the Adrcheck series.
        ' Another boolean field would need BitDefault(16) and a larger ReDim bound.
        MLA001Man.BitDefault(15) = "AdrInactive"


        ' child key for address relationship
        MLA001Man.Fields(127).Name = "Child"
        ' Child uses code 3, the same numeric code as Adrnum.
        MLA001Man.Fields(127).Type = 3


        MLA001Man.Fields(130).Name = "Adrphone1"
        MLA001Man.Fields(130).Type = adWChar
        ' Slots 130 to 133 come after the 128 and 129 assigned at the start, so slots 0 to 133 end
        ' up fully named.
        MLA001Man.Fields(130).Len = 20

        MLA001Man.Fields(131).Name = "Adrphone2"
        MLA001Man.Fields(131).Type = adWChar
        MLA001Man.Fields(131).Len = 20

        MLA001Man.Fields(132).Name = "Adrmemo2"
        MLA001Man.Fields(132).Type = 203


        MLA001Man.Fields(133).Name = "Adrmemo3"
        ' Adrmemo3 occupies slot 133, the last slot allowed by the Fields bound.
        MLA001Man.Fields(133).Type = 203


        MLA001Man.Indexes(0).Name = "AdrnumKey"
        ' The index column name must equal a Name in Fields exactly. Here that is "Adrnum" at slot
        ' 0.
        MLA001Man.Indexes(0).Fields(0).Name = "Adrnum"
        ' All six indexes set PrimaryKey to False, so this definition declares no primary key. No
        ' uniqueness setting is assigned anywhere here either.
        MLA001Man.Indexes(0).PrimaryKey = False


        MLA001Man.Indexes(1).Name = "AdrshonKey"
        ' AdrshonKey, AdrzipcKey, AdrplaceKey and AdrnameKey each index one text column, at slots
        ' 2, 8, 9 and 3.
        MLA001Man.Indexes(1).Fields(0).Name = "Adrshon"
        MLA001Man.Indexes(1).PrimaryKey = False


        MLA001Man.Indexes(2).Name = "AdrzipcKey"
        MLA001Man.Indexes(2).Fields(0).Name = "Adrzipc"
        MLA001Man.Indexes(2).PrimaryKey = False


        MLA001Man.Indexes(3).Name = "AdrplaceKey"
        MLA001Man.Indexes(3).Fields(0).Name = "Adrplace"
        MLA001Man.Indexes(3).PrimaryKey = False


        MLA001Man.Indexes(4).Name = "AdrnameKey"
        MLA001Man.Indexes(4).Fields(0).Name = "Adrname"
        MLA001Man.Indexes(4).PrimaryKey = False

        MLA001Man.Indexes(5).Name = "Adrnum2Key"
        ' Adrnum2Key points at the text column at slot 31, not at the numeric Adrnum.
        MLA001Man.Indexes(5).Fields(0).Name = "Adrnum2"
        MLA001Man.Indexes(5).PrimaryKey = False


        ' SetDefault is not cleared by any of the ReDims above. Assigning it here ensures every
        ' call leaves it False, whatever an earlier use of MLA001Man set.
        MLA001Man.SetDefault = False
    End Sub

End Class
