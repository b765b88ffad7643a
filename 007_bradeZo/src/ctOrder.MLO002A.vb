' Builds, in the member tempComp, the description of a table named MLO002A: 110 named and typed
' columns, two indexes, a list naming every boolean column, and a final SetDefault flag. The
' arrays are sized first. Each column slot is then filled by its fixed position, and BitDefault
' grows by one entry each time a boolean column is reached. Last, the index key columns are named
' with the same strings used for the columns. The only branch is a database-type check that marks
' Orhnum as auto-incrementing, and any exception is caught and dropped, so a failure leaves
' tempComp filled only as far as the build got.
Option Strict Off
Option Explicit On

Imports melraNo
Imports melraNo.innGlobal

Partial Public Class ctOrder

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole result is what it writes into tempComp.
    ''' Running it again resets Fields and Indexes, because those use plain ReDim. BitDefault is
    ''' rebuilt too, since its first ReDim Preserve cuts it back to one slot.
    ''' </summary>
    Private Sub MakeMLO002A()

        ' The Try covers the whole body, and the empty Catch neither rethrows nor records the
        ' exception. A caller therefore cannot tell a complete build from one that stopped
        ' partway; the assignments made before the failing line keep their values.
        Try

            ' A bound of 109 gives 110 slots, 0 through 109, and discards any earlier contents. To
            ' add a column, raise this bound and use the next free index. Writing past 109 throws,
            ' and the Catch would then end the build at that point.
            ReDim tempComp.Fields(109)
            ' Bound 1 gives two indexes, 0 and 1. Sizing Indexes without Preserve creates fresh
            ' elements, so the key-column arrays of both indexes must be sized after this line and
            ' not before it.
            ReDim tempComp.Indexes(1)
            ' Index 0 gets two key-column slots (bound 1), filled near the end with Orhnum and
            ' Orhnuminv in that order.
            ReDim tempComp.Indexes(0).Fields(1)
            ' Index 1 gets a single key-column slot (bound 0), filled with Orhnuminv.
            ReDim tempComp.Indexes(1).Fields(0)

            tempComp.Name = "MLO002A"
            ' Each column gets a Name and a Type. Only adWChar columns also get a Len, for example
            ' 10 for Entered By and 200 for Orhcommission; date, numeric, boolean and long-text
            ' columns are given no Len here.
            tempComp.Fields(0).Name = "Date Entered"
            tempComp.Fields(0).Type = adDate
            tempComp.Fields(1).Name = "Date Updated"
            tempComp.Fields(1).Type = adDate
            tempComp.Fields(2).Name = "Entered By"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 10
            tempComp.Fields(3).Name = "Orhacctn1"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 10
            tempComp.Fields(4).Name = "Orhacctn2"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 10
            tempComp.Fields(5).Name = "Orhacctn3"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 10
            tempComp.Fields(6).Name = "Orhacctn4"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 10
            tempComp.Fields(7).Name = "Orhaddprinted"
            tempComp.Fields(7).Type = adBoolean
            ' ReDim Preserve grows BitDefault while keeping the names already stored. This first
            ' call, with bound 0, keeps at most one old entry, and this line then overwrites it,
            ' so the list starts over on every run. Each adBoolean column that follows takes the
            ' next index in column order.
            ReDim Preserve tempComp.BitDefault(0)
            ' BitDefault holds the column's name as a string, not its slot number, so this text
            ' must match Fields(7).Name exactly. The same pairing holds for every later BitDefault
            ' entry.
            tempComp.BitDefault(0) = "Orhaddprinted"
            tempComp.Fields(8).Name = "Orhbesrprinted"
            tempComp.Fields(8).Type = adBoolean
            ' The array must be grown before each assignment. Writing BitDefault(1) while the
            ' bound is still 0 would throw.
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Orhbesrprinted"
            tempComp.Fields(9).Name = "Orhbookok"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 1
            tempComp.Fields(10).Name = "OrhCC1"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 10
            tempComp.Fields(11).Name = "OrhCC2"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 10
            tempComp.Fields(12).Name = "OrhCC3"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 10
            tempComp.Fields(13).Name = "OrhCC4"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 10
            tempComp.Fields(14).Name = "Orhclose"
            tempComp.Fields(14).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Orhclose"
            tempComp.Fields(15).Name = "OrhCO1"
            tempComp.Fields(15).Type = adWChar
            tempComp.Fields(15).Len = 10
            tempComp.Fields(16).Name = "OrhCO2"
            tempComp.Fields(16).Type = adWChar
            tempComp.Fields(16).Len = 10
            tempComp.Fields(17).Name = "OrhCO3"
            tempComp.Fields(17).Type = adWChar
            tempComp.Fields(17).Len = 10
            tempComp.Fields(18).Name = "OrhCO4"
            tempComp.Fields(18).Type = adWChar
            tempComp.Fields(18).Len = 10
            tempComp.Fields(19).Name = "Orhcommission"
            tempComp.Fields(19).Type = adWChar
            tempComp.Fields(19).Len = 200
            tempComp.Fields(20).Name = "Orhcond"
            tempComp.Fields(20).Type = adWChar
            tempComp.Fields(20).Len = 2
            tempComp.Fields(21).Name = "Orhcontact"
            tempComp.Fields(21).Type = adInteger
            tempComp.Fields(22).Name = "Orhcount"
            tempComp.Fields(22).Type = adSmallInt
            tempComp.Fields(23).Name = "Orhcount1"
            tempComp.Fields(23).Type = adSmallInt
            tempComp.Fields(24).Name = "Orhcount2"
            tempComp.Fields(24).Type = adSmallInt
            tempComp.Fields(25).Name = "Orhcurrency"
            tempComp.Fields(25).Type = adWChar
            tempComp.Fields(25).Len = 3
            tempComp.Fields(26).Name = "Orhcusnum"
            tempComp.Fields(26).Type = adInteger
            tempComp.Fields(27).Name = "Orhcusnumok"
            tempComp.Fields(27).Type = adBoolean
            ' Worked count: Orhcusnumok is the fourth boolean column, at Fields(27), so the array
            ' grows to bound 3 (four slots) and its name goes into BitDefault(3).
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "Orhcusnumok"
            tempComp.Fields(28).Name = "Orhdatebook"
            tempComp.Fields(28).Type = adDate
            tempComp.Fields(29).Name = "Orhdatedoc"
            tempComp.Fields(29).Type = adDate
            tempComp.Fields(30).Name = "Orhdateinv"
            tempComp.Fields(30).Type = adDate
            tempComp.Fields(31).Name = "Orhdateor"
            tempComp.Fields(31).Type = adDate
            tempComp.Fields(32).Name = "Orhdeladnum"
            tempComp.Fields(32).Type = adInteger
            tempComp.Fields(33).Name = "Orhdelcontact"
            tempComp.Fields(33).Type = adInteger
            tempComp.Fields(34).Name = "Orhdeldate"
            tempComp.Fields(34).Type = adDate
            tempComp.Fields(35).Name = "Orhdelflag"
            tempComp.Fields(35).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(4)
            tempComp.BitDefault(4) = "Orhdelflag"
            tempComp.Fields(36).Name = "Orhdeltext"
            tempComp.Fields(36).Type = adWChar
            tempComp.Fields(36).Len = 30
            tempComp.Fields(37).Name = "Orhdepo"
            tempComp.Fields(37).Type = adDouble
            tempComp.Fields(38).Name = "Orhdisc"
            tempComp.Fields(38).Type = adDouble
            tempComp.Fields(39).Name = "OrhExcludeStat"
            tempComp.Fields(39).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(5)
            tempComp.BitDefault(5) = "OrhExcludeStat"
            tempComp.Fields(40).Name = "Orhfoot"
            ' Orhfoot and the following OrhHfoot use the long text type and, unlike the adWChar
            ' columns, are given no Len.
            tempComp.Fields(40).Type = adLongVarWChar
            tempComp.Fields(41).Name = "OrhHfoot"
            tempComp.Fields(41).Type = adLongVarWChar
            tempComp.Fields(42).Name = "Orhinvok"
            tempComp.Fields(42).Type = adWChar
            tempComp.Fields(42).Len = 1
            tempComp.Fields(43).Name = "Orhjounum"
            tempComp.Fields(43).Type = adInteger
            tempComp.Fields(44).Name = "Orhmail"
            tempComp.Fields(44).Type = adDouble
            tempComp.Fields(45).Name = "Orhnum"
            tempComp.Fields(45).Type = adInteger

            ' AuotoInc is set on Orhnum only when g_nDatabaseType is 0. For any other value this
            ' method leaves the flag as ReDim created it. Orhnum is also the first key column of
            ' the primary index built below.
            If g_nDatabaseType = 0 Then
                tempComp.Fields(45).AuotoInc = True
            End If

            tempComp.Fields(46).Name = "Orhnumcon"
            tempComp.Fields(46).Type = adInteger
            tempComp.Fields(47).Name = "Orhnumcrn"
            tempComp.Fields(47).Type = adInteger
            tempComp.Fields(48).Name = "Orhnumdel"
            tempComp.Fields(48).Type = adInteger
            tempComp.Fields(49).Name = "Orhnuminv"
            tempComp.Fields(49).Type = adInteger
            tempComp.Fields(50).Name = "Orhnumqtn"
            tempComp.Fields(50).Type = adInteger
            tempComp.Fields(51).Name = "Orhopen"
            tempComp.Fields(51).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(6)
            tempComp.BitDefault(6) = "Orhopen"
            tempComp.Fields(52).Name = "Orhorby"
            tempComp.Fields(52).Type = adWChar
            tempComp.Fields(52).Len = 40
            tempComp.Fields(53).Name = "Orhorby2"
            tempComp.Fields(53).Type = adWChar
            tempComp.Fields(53).Len = 40
            tempComp.Fields(54).Name = "Orhpartialinv"
            tempComp.Fields(54).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(7)
            tempComp.BitDefault(7) = "Orhpartialinv"
            tempComp.Fields(55).Name = "Orhpurchasenum"
            tempComp.Fields(55).Type = adWChar
            tempComp.Fields(55).Len = 25
            tempComp.Fields(56).Name = "Orhsales"
            tempComp.Fields(56).Type = adSmallInt
            tempComp.Fields(57).Name = "Orhship"
            tempComp.Fields(57).Type = adWChar
            tempComp.Fields(57).Len = 50
            tempComp.Fields(58).Name = "Orhsplitinv"
            tempComp.Fields(58).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(8)
            tempComp.BitDefault(8) = "Orhsplitinv"
            tempComp.Fields(59).Name = "Orhstatus"
            tempComp.Fields(59).Type = adSmallInt
            tempComp.Fields(60).Name = "Orhsubtotal"
            tempComp.Fields(60).Type = adDouble
            tempComp.Fields(61).Name = "Orhsubtotal1"
            tempComp.Fields(61).Type = adDouble
            tempComp.Fields(62).Name = "Orhsubtotal2"
            tempComp.Fields(62).Type = adDouble
            tempComp.Fields(63).Name = "Orhtotal"
            tempComp.Fields(63).Type = adDouble
            tempComp.Fields(64).Name = "Orhusestockaccount"
            tempComp.Fields(64).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(9)
            tempComp.BitDefault(9) = "Orhusestockaccount"
            tempComp.Fields(65).Name = "Orhvatamount"
            tempComp.Fields(65).Type = adDouble
            tempComp.Fields(66).Name = "Orhvatamount1"
            tempComp.Fields(66).Type = adDouble
            tempComp.Fields(67).Name = "Orhvatamount2"
            tempComp.Fields(67).Type = adDouble
            tempComp.Fields(68).Name = "Orhvatcat"
            tempComp.Fields(68).Type = adWChar
            tempComp.Fields(68).Len = 4
            tempComp.Fields(69).Name = "Orhvatcat1"
            tempComp.Fields(69).Type = adWChar
            tempComp.Fields(69).Len = 4
            tempComp.Fields(70).Name = "Orhvatcat2"
            tempComp.Fields(70).Type = adWChar
            tempComp.Fields(70).Len = 4
            tempComp.Fields(71).Name = "Orhvatinclu"
            tempComp.Fields(71).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(10)
            tempComp.BitDefault(10) = "Orhvatinclu"
            tempComp.Fields(72).Name = "Orhvatinclu1"
            tempComp.Fields(72).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(11)
            tempComp.BitDefault(11) = "Orhvatinclu1"
            tempComp.Fields(73).Name = "Orhvatinclu2"
            tempComp.Fields(73).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(12)
            tempComp.BitDefault(12) = "Orhvatinclu2"
            tempComp.Fields(74).Name = "Orhvatp"
            tempComp.Fields(74).Type = adDouble
            tempComp.Fields(75).Name = "Orhvatp1"
            tempComp.Fields(75).Type = adDouble
            tempComp.Fields(76).Name = "Orhvatp2"
            tempComp.Fields(76).Type = adDouble
            tempComp.Fields(77).Name = "Orhzusatz1"
            tempComp.Fields(77).Type = adWChar
            tempComp.Fields(77).Len = 50
            ' Columns 0 to 103 follow case-insensitive text order of their names, so Orhzusatz10
            ' sorts between Orhzusatz1 and Orhzusatz2. The date group at 92 to 101 follows the
            ' same pattern.
            tempComp.Fields(78).Name = "Orhzusatz10"
            tempComp.Fields(78).Type = adWChar
            tempComp.Fields(78).Len = 50
            tempComp.Fields(79).Name = "Orhzusatz2"
            tempComp.Fields(79).Type = adWChar
            tempComp.Fields(79).Len = 50
            tempComp.Fields(80).Name = "Orhzusatz3"
            tempComp.Fields(80).Type = adWChar
            tempComp.Fields(80).Len = 50
            tempComp.Fields(81).Name = "Orhzusatz4"
            tempComp.Fields(81).Type = adWChar
            tempComp.Fields(81).Len = 50
            tempComp.Fields(82).Name = "Orhzusatz5"
            tempComp.Fields(82).Type = adWChar
            tempComp.Fields(82).Len = 50
            tempComp.Fields(83).Name = "Orhzusatz6"
            tempComp.Fields(83).Type = adWChar
            tempComp.Fields(83).Len = 50
            tempComp.Fields(84).Name = "Orhzusatz7"
            tempComp.Fields(84).Type = adWChar
            tempComp.Fields(84).Len = 50
            tempComp.Fields(85).Name = "Orhzusatz8"
            tempComp.Fields(85).Type = adWChar
            tempComp.Fields(85).Len = 50
            tempComp.Fields(86).Name = "Orhzusatz9"
            tempComp.Fields(86).Type = adWChar
            tempComp.Fields(86).Len = 50
            tempComp.Fields(87).Name = "OrhzusatzCheck1"
            tempComp.Fields(87).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(13)
            tempComp.BitDefault(13) = "OrhzusatzCheck1"
            tempComp.Fields(88).Name = "OrhzusatzCheck2"
            tempComp.Fields(88).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(14)
            tempComp.BitDefault(14) = "OrhzusatzCheck2"
            tempComp.Fields(89).Name = "OrhzusatzCheck3"
            tempComp.Fields(89).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(15)
            tempComp.BitDefault(15) = "OrhzusatzCheck3"
            tempComp.Fields(90).Name = "OrhzusatzCheck4"
            tempComp.Fields(90).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(16)
            tempComp.BitDefault(16) = "OrhzusatzCheck4"
            tempComp.Fields(91).Name = "OrhzusatzCheck5"
            tempComp.Fields(91).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(17)
            tempComp.BitDefault(17) = "OrhzusatzCheck5"
            tempComp.Fields(92).Name = "OrhzusatzDate1"
            tempComp.Fields(92).Type = adDate
            tempComp.Fields(93).Name = "OrhzusatzDate10"
            tempComp.Fields(93).Type = adDate
            tempComp.Fields(94).Name = "OrhzusatzDate2"
            tempComp.Fields(94).Type = adDate
            tempComp.Fields(95).Name = "OrhzusatzDate3"
            tempComp.Fields(95).Type = adDate
            tempComp.Fields(96).Name = "OrhzusatzDate4"
            tempComp.Fields(96).Type = adDate
            tempComp.Fields(97).Name = "OrhzusatzDate5"
            tempComp.Fields(97).Type = adDate
            tempComp.Fields(98).Name = "OrhzusatzDate6"
            tempComp.Fields(98).Type = adDate
            tempComp.Fields(99).Name = "OrhzusatzDate7"
            tempComp.Fields(99).Type = adDate
            tempComp.Fields(100).Name = "OrhzusatzDate8"
            tempComp.Fields(100).Type = adDate
            tempComp.Fields(101).Name = "OrhzusatzDate9"
            tempComp.Fields(101).Type = adDate
            tempComp.Fields(102).Name = "Updated By"
            tempComp.Fields(102).Type = adWChar
            tempComp.Fields(102).Len = 10
            tempComp.Fields(103).Name = "Wickart"
            tempComp.Fields(103).Type = adSmallInt
            tempComp.Fields(104).Name = "OrderType"
            tempComp.Fields(104).Type = adWChar
            tempComp.Fields(104).Len = 2
            tempComp.Fields(105).Name = "DeliveryCondition"
            tempComp.Fields(105).Type = adWChar
            tempComp.Fields(105).Len = 2
            tempComp.Fields(106).Name = "OrhDelCondition"
            tempComp.Fields(106).Type = adDouble
            tempComp.Fields(107).Name = "Orhacctn5"
            tempComp.Fields(107).Type = adWChar
            tempComp.Fields(107).Len = 10
            tempComp.Fields(108).Name = "OrhCC7"
            tempComp.Fields(108).Type = adWChar
            tempComp.Fields(108).Len = 10
            tempComp.Fields(109).Name = "OrhCO7"
            tempComp.Fields(109).Type = adWChar
            tempComp.Fields(109).Len = 10
            ' Key columns are named by string rather than by slot, so they must match the Fields
            ' names exactly; renaming Orhnum or Orhnuminv above needs the same edit here. The
            ' primary key is composite, with Orhnum first and Orhnuminv second.
            tempComp.Indexes(0).Name = "OrhnuminvKey"
            tempComp.Indexes(0).Fields(0).Name = "Orhnum"
            tempComp.Indexes(0).Fields(1).Name = "Orhnuminv"
            tempComp.Indexes(0).PrimaryKey = True
            ' The second index covers Orhnuminv alone. Its PrimaryKey flag is not set here, so
            ' only index 0 is marked as the primary key.
            tempComp.Indexes(1).Name = "InvnumKey"
            tempComp.Indexes(1).Fields(0).Name = "Orhnuminv"
            ' SetDefault is assigned last, after every column, bit default and index. Because any
            ' exception jumps straight to the Catch, this line runs only when every earlier
            ' assignment in the method has succeeded.
            tempComp.SetDefault = True

        Catch ex As Exception

        End Try

    End Sub

End Class
