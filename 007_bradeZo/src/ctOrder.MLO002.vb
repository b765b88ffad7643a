' Builds, inside the shared tempComp object, the in-memory definition of a table named MLO002. It
' holds 134 fields, each with a type and, for fixed-length text, a length, and eight indexes that
' list their key columns by field name. The single routine first sizes every array, then fills the
' fields by position, collecting the name of each Boolean field into BitDefault as it goes. It
' then names the indexes, marks the first one as primary key and sets SetDefault last. Errors are
' caught and dropped, so a failure leaves a partial definition and the caller gets no signal.
Imports melraNo

Partial Public Class ctOrder
  '**************************************************************************************
  'Back Office
  '**************************************************************************************
  Private Sub MakeMLO002()
    ' Any exception raised while filling tempComp ends the routine at that point and is not
    ' rethrown, so tempComp keeps whatever was assigned before the failure.
    Try

      ' ReDim without Preserve replaces the array with a fresh one of 134 slots, 0 through 133,
      ' and discards any earlier definition held in tempComp. The bound must equal the highest
      ' field position used below, so adding a field means raising it; otherwise the new
      ' assignment falls outside the array.
      ReDim tempComp.Fields(133)
      ' Eight index slots, 0 through 7. The Fields arrays of the indexes are sized only after this
      ' line, because redimensioning Indexes replaces its elements and would drop any Fields
      ' arrays sized earlier.
      ReDim tempComp.Indexes(7)
      ' Each upper bound here is the number of key columns minus one. Index 1 gets three slots for
      ' Orhcusnum, Orhdateor and Orhnum, index 2 gets two, and the rest hold one column each,
      ' matching the names assigned at the end.
      ReDim tempComp.Indexes(0).Fields(0)
      ReDim tempComp.Indexes(1).Fields(2)
      ReDim tempComp.Indexes(2).Fields(1)
      ReDim tempComp.Indexes(3).Fields(0)
      ReDim tempComp.Indexes(4).Fields(0)
      ReDim tempComp.Indexes(5).Fields(0)
      ReDim tempComp.Indexes(6).Fields(0)
      ReDim tempComp.Indexes(7).Fields(0)

      'Fields
      With tempComp
        ' The table name that the whole definition built below is stored under.
        .Name = "MLO002"

        ' Up to position 113, field positions follow the case-insensitive text order of the names,
        ' which is why Orhzusatz10 sits between Orhzusatz1 and Orhzusatz2. From 114 onward the
        ' names no longer follow that order, so a position cannot be found by sorting the names.
        .Fields(0).Name = "bBO"
        .Fields(0).Type = adBoolean
        ' BitDefault grows by one for each Boolean field, and ReDim Preserve keeps the names
        ' already stored. Starting at bound 0 also trims any longer array left from an earlier
        ' call, so the list ends with exactly the 26 Boolean names set in this routine.
        ReDim Preserve .BitDefault(0)
        ' BitDefault stores the field name, not a value. Its index is a running count of Boolean
        ' fields and differs from the field position.
        .BitDefault(0) = "bBO"

        .Fields(1).Name = "Date Entered"
        .Fields(1).Type = 7

        .Fields(2).Name = "Date Updated"
        .Fields(2).Type = 7

        .Fields(3).Name = "Entered By"
        .Fields(3).Type = adWChar
        ' Len is given only for the fixed-length adWChar fields. Every other field, including the
        ' two adLongVarWChar ones, is defined without a length.
        .Fields(3).Len = 10

        .Fields(4).Name = "LinkedBO"
        .Fields(4).Type = 3

        .Fields(5).Name = "Orhacctn1"
        .Fields(5).Type = adWChar
        .Fields(5).Len = 10

        .Fields(6).Name = "Orhacctn2"
        .Fields(6).Type = adWChar
        .Fields(6).Len = 10

        .Fields(7).Name = "Orhacctn3"
        .Fields(7).Type = adWChar
        .Fields(7).Len = 10

        .Fields(8).Name = "Orhacctn4"
        .Fields(8).Type = adWChar
        .Fields(8).Len = 10

        .Fields(9).Name = "Orhaddprinted"
        .Fields(9).Type = adBoolean
        ' Worked example: Orhaddprinted is field 9 but only the second Boolean field, so it goes
        ' into BitDefault(1) rather than BitDefault(9).
        ReDim Preserve .BitDefault(1)
        .BitDefault(1) = "Orhaddprinted"

        .Fields(10).Name = "Orhbesrprinted"
        .Fields(10).Type = adBoolean
        ReDim Preserve .BitDefault(2)
        .BitDefault(2) = "Orhbesrprinted"

        .Fields(11).Name = "Orhbookok"
        .Fields(11).Type = adWChar
        .Fields(11).Len = 1

        .Fields(12).Name = "OrhCC1"
        .Fields(12).Type = adWChar
        .Fields(12).Len = 10

        .Fields(13).Name = "OrhCC2"
        .Fields(13).Type = adWChar
        .Fields(13).Len = 10

        .Fields(14).Name = "OrhCC3"
        .Fields(14).Type = adWChar
        .Fields(14).Len = 10

        .Fields(15).Name = "OrhCC4"
        .Fields(15).Type = adWChar
        .Fields(15).Len = 10

        .Fields(16).Name = "OrhCC5"
        .Fields(16).Type = adWChar
        .Fields(16).Len = 10

        .Fields(17).Name = "OrhCC6"
        .Fields(17).Type = adWChar
        .Fields(17).Len = 10

        .Fields(18).Name = "Orhclose"
        .Fields(18).Type = adBoolean
        ReDim Preserve .BitDefault(3)
        .BitDefault(3) = "Orhclose"

        .Fields(19).Name = "OrhCO1"
        .Fields(19).Type = adWChar
        .Fields(19).Len = 10

        .Fields(20).Name = "OrhCO2"
        .Fields(20).Type = adWChar
        .Fields(20).Len = 10

        .Fields(21).Name = "OrhCO3"
        .Fields(21).Type = adWChar
        .Fields(21).Len = 10

        .Fields(22).Name = "OrhCO4"
        .Fields(22).Type = adWChar
        .Fields(22).Len = 10

        .Fields(23).Name = "OrhCO5"
        .Fields(23).Type = adWChar
        .Fields(23).Len = 10

        .Fields(24).Name = "OrhCO6"
        .Fields(24).Type = adWChar
        .Fields(24).Len = 10

        .Fields(25).Name = "Orhcommission"
        .Fields(25).Type = adWChar
        .Fields(25).Len = 200

        .Fields(26).Name = "Orhcond"
        .Fields(26).Type = adWChar
        .Fields(26).Len = 2

        .Fields(27).Name = "Orhcontact"
        .Fields(27).Type = 3

        .Fields(28).Name = "Orhcount"
        .Fields(28).Type = 2

        .Fields(29).Name = "Orhcount1"
        .Fields(29).Type = 2

        .Fields(30).Name = "Orhcount2"
        .Fields(30).Type = 2

        .Fields(31).Name = "Orhcurrency"
        .Fields(31).Type = adWChar
        .Fields(31).Len = 3

        .Fields(32).Name = "Orhcusnum"
        .Fields(32).Type = 3

        .Fields(33).Name = "Orhcusnumok"
        .Fields(33).Type = adBoolean
        ReDim Preserve .BitDefault(4)
        .BitDefault(4) = "Orhcusnumok"

        .Fields(34).Name = "Orhdatebook"
        .Fields(34).Type = 7

        .Fields(35).Name = "Orhdatedoc"
        .Fields(35).Type = 7

        .Fields(36).Name = "Orhdateinv"
        .Fields(36).Type = 7

        .Fields(37).Name = "Orhdateor"
        .Fields(37).Type = 7

        .Fields(38).Name = "Orhdeladnum"
        .Fields(38).Type = 3

        .Fields(39).Name = "Orhdelcontact"
        .Fields(39).Type = 3

        .Fields(40).Name = "Orhdeldate"
        .Fields(40).Type = 7

        .Fields(41).Name = "Orhdelflag"
        .Fields(41).Type = adBoolean
        ReDim Preserve .BitDefault(5)
        .BitDefault(5) = "Orhdelflag"

        .Fields(42).Name = "Orhdeltext"
        .Fields(42).Type = adWChar
        .Fields(42).Len = 30

        .Fields(43).Name = "Orhdepo"
        .Fields(43).Type = 5

        .Fields(44).Name = "Orhdisc"
        .Fields(44).Type = 5

        .Fields(45).Name = "OrhExcludeStat"
        .Fields(45).Type = adBoolean
        ReDim Preserve .BitDefault(6)
        .BitDefault(6) = "OrhExcludeStat"

        .Fields(46).Name = "Orhfoot"
        .Fields(46).Type = adLongVarWChar

        .Fields(47).Name = "OrhHfoot"
        .Fields(47).Type = adLongVarWChar

        .Fields(48).Name = "Orhinvok"
        .Fields(48).Type = adWChar
        .Fields(48).Len = 1

        .Fields(49).Name = "Orhjounum"
        .Fields(49).Type = 3

        .Fields(50).Name = "Orhmail"
        .Fields(50).Type = 5

        .Fields(51).Name = "Orhnum"
        .Fields(51).Type = 3
        ' Orhnum is flagged for automatic numbering only when g_nDatabaseType is 0. For any other
        ' value this routine leaves AuotoInc as the freshly sized field slot holds it.
        If g_nDatabaseType = 0 Then .Fields(51).AuotoInc = True

        .Fields(52).Name = "Orhnumcon"
        .Fields(52).Type = 3

        .Fields(53).Name = "Orhnumcrn"
        .Fields(53).Type = 3

        .Fields(54).Name = "Orhnumdel"
        .Fields(54).Type = 3

        .Fields(55).Name = "Orhnuminv"
        .Fields(55).Type = 3

        .Fields(56).Name = "Orhnumqtn"
        .Fields(56).Type = 3

        .Fields(57).Name = "Orhopen"
        .Fields(57).Type = adBoolean
        ReDim Preserve .BitDefault(7)
        .BitDefault(7) = "Orhopen"

        .Fields(58).Name = "Orhorby"
        .Fields(58).Type = adWChar
        .Fields(58).Len = 40

        .Fields(59).Name = "Orhorby2"
        .Fields(59).Type = adWChar
        .Fields(59).Len = 40

        .Fields(60).Name = "OrhPAcc"
        .Fields(60).Type = adWChar
        .Fields(60).Len = 10

        .Fields(61).Name = "Orhpartialinv"
        .Fields(61).Type = adBoolean
        ReDim Preserve .BitDefault(8)
        .BitDefault(8) = "Orhpartialinv"

        .Fields(62).Name = "OrhPDAcc"
        .Fields(62).Type = adWChar
        .Fields(62).Len = 10

        .Fields(63).Name = "Orhpurchasenum"
        .Fields(63).Type = adWChar
        .Fields(63).Len = 25

        .Fields(64).Name = "Orhsales"
        .Fields(64).Type = 2

        .Fields(65).Name = "Orhship"
        .Fields(65).Type = adWChar
        .Fields(65).Len = 50

        .Fields(66).Name = "Orhsplitinv"
        .Fields(66).Type = adBoolean
        ReDim Preserve .BitDefault(9)
        .BitDefault(9) = "Orhsplitinv"

        .Fields(67).Name = "Orhstatus"
        .Fields(67).Type = 2

        .Fields(68).Name = "Orhsubtotal"
        .Fields(68).Type = 5

        .Fields(69).Name = "Orhsubtotal1"
        .Fields(69).Type = 5

        .Fields(70).Name = "Orhsubtotal2"
        .Fields(70).Type = 5

        .Fields(71).Name = "Orhtotal"
        .Fields(71).Type = 5

        .Fields(72).Name = "Orhusestockaccount"
        .Fields(72).Type = adBoolean
        ReDim Preserve .BitDefault(10)
        .BitDefault(10) = "Orhusestockaccount"

        .Fields(73).Name = "Orhusevatcat"
        .Fields(73).Type = adBoolean
        ReDim Preserve .BitDefault(11)
        .BitDefault(11) = "Orhusevatcat"

        .Fields(74).Name = "Orhvatamount"
        .Fields(74).Type = 5

        .Fields(75).Name = "Orhvatamount1"
        .Fields(75).Type = 5

        .Fields(76).Name = "Orhvatamount2"
        .Fields(76).Type = 5

        .Fields(77).Name = "Orhvatcat"
        .Fields(77).Type = adWChar
        .Fields(77).Len = 4

        .Fields(78).Name = "Orhvatcat1"
        .Fields(78).Type = adWChar
        .Fields(78).Len = 4

        .Fields(79).Name = "Orhvatcat2"
        .Fields(79).Type = adWChar
        .Fields(79).Len = 4

        .Fields(80).Name = "Orhvatinclu"
        .Fields(80).Type = adBoolean
        ReDim Preserve .BitDefault(12)
        .BitDefault(12) = "Orhvatinclu"

        .Fields(81).Name = "Orhvatinclu1"
        .Fields(81).Type = adBoolean
        ReDim Preserve .BitDefault(13)
        .BitDefault(13) = "Orhvatinclu1"

        .Fields(82).Name = "Orhvatinclu2"
        .Fields(82).Type = adBoolean
        ReDim Preserve .BitDefault(14)
        .BitDefault(14) = "Orhvatinclu2"

        .Fields(83).Name = "Orhvatp"
        .Fields(83).Type = 5

        .Fields(84).Name = "Orhvatp1"
        .Fields(84).Type = 5

        .Fields(85).Name = "Orhvatp2"
        .Fields(85).Type = 5

        .Fields(86).Name = "Orhzusatz1"
        .Fields(86).Type = adWChar
        .Fields(86).Len = 50

        .Fields(87).Name = "Orhzusatz10"
        .Fields(87).Type = adWChar
        .Fields(87).Len = 50

        .Fields(88).Name = "Orhzusatz2"
        .Fields(88).Type = adWChar
        .Fields(88).Len = 50

        .Fields(89).Name = "Orhzusatz3"
        .Fields(89).Type = adWChar
        .Fields(89).Len = 50

        .Fields(90).Name = "Orhzusatz4"
        .Fields(90).Type = adWChar
        .Fields(90).Len = 50

        .Fields(91).Name = "Orhzusatz5"
        .Fields(91).Type = adWChar
        .Fields(91).Len = 50

        .Fields(92).Name = "Orhzusatz6"
        .Fields(92).Type = adWChar
        .Fields(92).Len = 50

        .Fields(93).Name = "Orhzusatz7"
        .Fields(93).Type = adWChar
        .Fields(93).Len = 50

        .Fields(94).Name = "Orhzusatz8"
        .Fields(94).Type = adWChar
        .Fields(94).Len = 50

        .Fields(95).Name = "Orhzusatz9"
        .Fields(95).Type = adWChar
        .Fields(95).Len = 50

        .Fields(96).Name = "OrhzusatzCheck1"
        .Fields(96).Type = adBoolean
        ReDim Preserve .BitDefault(15)
        .BitDefault(15) = "OrhzusatzCheck1"

        .Fields(97).Name = "OrhzusatzCheck2"
        .Fields(97).Type = adBoolean
        ReDim Preserve .BitDefault(16)
        .BitDefault(16) = "OrhzusatzCheck2"

        .Fields(98).Name = "OrhzusatzCheck3"
        .Fields(98).Type = adBoolean
        ReDim Preserve .BitDefault(17)
        .BitDefault(17) = "OrhzusatzCheck3"

        .Fields(99).Name = "OrhzusatzCheck4"
        .Fields(99).Type = adBoolean
        ReDim Preserve .BitDefault(18)
        .BitDefault(18) = "OrhzusatzCheck4"

        .Fields(100).Name = "OrhzusatzCheck5"
        .Fields(100).Type = adBoolean
        ReDim Preserve .BitDefault(19)
        .BitDefault(19) = "OrhzusatzCheck5"

        .Fields(101).Name = "OrhzusatzDate1"
        .Fields(101).Type = 7

        .Fields(102).Name = "OrhzusatzDate10"
        .Fields(102).Type = 7

        .Fields(103).Name = "OrhzusatzDate2"
        .Fields(103).Type = 7

        .Fields(104).Name = "OrhzusatzDate3"
        .Fields(104).Type = 7

        .Fields(105).Name = "OrhzusatzDate4"
        .Fields(105).Type = 7

        .Fields(106).Name = "OrhzusatzDate5"
        .Fields(106).Type = 7

        .Fields(107).Name = "OrhzusatzDate6"
        .Fields(107).Type = 7

        .Fields(108).Name = "OrhzusatzDate7"
        .Fields(108).Type = 7

        .Fields(109).Name = "OrhzusatzDate8"
        .Fields(109).Type = 7

        .Fields(110).Name = "OrhzusatzDate9"
        .Fields(110).Type = 7

        .Fields(111).Name = "PaidCash"
        .Fields(111).Type = adBoolean
        ReDim Preserve .BitDefault(20)
        .BitDefault(20) = "PaidCash"

        .Fields(112).Name = "Updated By"
        .Fields(112).Type = adWChar
        .Fields(112).Len = 10

        .Fields(113).Name = "Wickart"
        .Fields(113).Type = 2

        .Fields(114).Name = "Created By"
        .Fields(114).Type = adWChar
        .Fields(114).Len = 20

        .Fields(115).Name = "Modified By"
        .Fields(115).Type = adWChar
        .Fields(115).Len = 20

        .Fields(116).Name = "Orhnumagrmnt"
        .Fields(116).Type = 3

        .Fields(117).Name = "Orhdateqtndoc"
        .Fields(117).Type = 7

        .Fields(118).Name = "Orhdatecondoc"
        .Fields(118).Type = 7

        .Fields(119).Name = "Akonto"
        .Fields(119).Type = adBoolean
        ' Akonto continues the BitDefault count at 21, after PaidCash took 20, even though its
        ' field position is 119.
        ReDim Preserve .BitDefault(21)
        .BitDefault(21) = "Akonto"

        .Fields(120).Name = "Subscription"
        .Fields(120).Type = adBoolean
        ReDim Preserve .BitDefault(22)
        .BitDefault(22) = "Subscription"

        .Fields(121).Name = "SubscriptionCopied"
        .Fields(121).Type = adBoolean
        ReDim Preserve .BitDefault(23)
        .BitDefault(23) = "SubscriptionCopied"

        .Fields(122).Name = "OrderType"
        .Fields(122).Type = adWChar
        .Fields(122).Len = 2

        .Fields(123).Name = "DeliveryCondition"
        .Fields(123).Type = adWChar
        .Fields(123).Len = 2

        .Fields(124).Name = "OrhDelCondition"
        .Fields(124).Type = 5

        .Fields(125).Name = "Orhacctn5"
        .Fields(125).Type = adWChar
        .Fields(125).Len = 10

        .Fields(126).Name = "OrhCC7"
        .Fields(126).Type = adWChar
        .Fields(126).Len = 10

        .Fields(127).Name = "OrhCO7"
        .Fields(127).Type = adWChar
        .Fields(127).Len = 10

        .Fields(128).Name = "Objekt"
        .Fields(128).Type = 2

        .Fields(129).Name = "ProForma"
        .Fields(129).Type = adBoolean
        ReDim Preserve .BitDefault(24)
        .BitDefault(24) = "ProForma"

        .Fields(130).Name = "ProFormaST"
        .Fields(130).Type = adBoolean
        ReDim Preserve .BitDefault(25)
        ' ProForma and ProFormaST take BitDefault 24 and 25, the highest indexes, so a Boolean
        ' field added after them belongs at 26.
        .BitDefault(25) = "ProFormaST"

        .Fields(131).Name = "Orhabc"
        .Fields(131).Type = adWChar
        .Fields(131).Len = 2

        .Fields(132).Name = "Orhbranch"
        .Fields(132).Type = 2

        .Fields(133).Name = "Orhobjserial"
        .Fields(133).Type = adWChar
        .Fields(133).Len = 50

        '-----------------------------------------
        '        One Index for each key
        '        Primary key: Index(0)
        '==========================================

        .Indexes(0).Name = "OrhnumKey"
        ' Index fields refer to table fields by their Name string. Renaming a field above without
        ' changing the matching index entries leaves the index naming a column that the definition
        ' no longer has.
        .Indexes(0).Fields(0).Name = "Orhnum"
        ' Only index 0 is flagged as primary key; the other indexes get no PrimaryKey value here.
        .Indexes(0).PrimaryKey = True

        .Indexes(1).Name = "OrhcusdateorKey"
        .Indexes(1).Fields(0).Name = "Orhcusnum"
        .Indexes(1).Fields(1).Name = "Orhdateor"
        ' With Orhnum as the trailing column, entries that share a customer number and order date
        ' are further ordered by Orhnum.
        .Indexes(1).Fields(2).Name = "Orhnum"

        .Indexes(2).Name = "OrhdateorKey"
        .Indexes(2).Fields(0).Name = "Orhdateor"
        ' With only Orhdateor leading, Orhnum again orders entries that share a date.
        .Indexes(2).Fields(1).Name = "Orhnum"

        .Indexes(3).Name = "OrhnumconKey"
        ' Indexes 3 to 7 each hold one column, one each for Orhnumcon, Orhnumcrn, Orhnuminv,
        ' Orhnumqtn and Orhnumagrmnt. Orhnumdel gets no index.
        .Indexes(3).Fields(0).Name = "Orhnumcon"

        .Indexes(4).Name = "OrhnumcrnKey"
        .Indexes(4).Fields(0).Name = "Orhnumcrn"

        .Indexes(5).Name = "OrhnuminvKey"
        .Indexes(5).Fields(0).Name = "Orhnuminv"

        .Indexes(6).Name = "OrhnumqtnKey"
        .Indexes(6).Fields(0).Name = "Orhnumqtn"

        .Indexes(7).Name = "OrhnumagrmntKey"
        ' Orhnumagrmnt is field 116, outside the alphabetical block, and takes the eighth and last
        ' slot that the ReDim of Indexes to bound 7 created.
        .Indexes(7).Fields(0).Name = "Orhnumagrmnt"

        ' SetDefault is set only after every field, BitDefault entry and index has been assigned.
        ' If an exception occurs earlier, the Catch skips this line and this call leaves
        ' SetDefault unset.
        .SetDefault = True

      End With

    Catch ex As Exception

    End Try

  End Sub
End Class
