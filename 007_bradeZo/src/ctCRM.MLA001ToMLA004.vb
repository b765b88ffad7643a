' Builds in-memory table definitions for a set of related tables: each Make routine fills one
' class-level definition object with a table name, an ordered list of fields (name, type, length,
' auto-increment flag) and a list of indexes that refer to those fields by name. The routines take
' no arguments and return nothing. None reads another's definition, so their order relative to
' each other does not matter to this code. Inside each routine the arrays must be sized with ReDim
' before elements are written, and the index array must be sized before each index's own field
' list. Every routine ends by setting SetDefault to False and runs under On Error Resume Next, so
' a failing assignment is skipped rather than reported.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal

Partial Public Class ctCRM

    ''' <summary>
    ''' Defines MLA001, the widest table here. It has 79 fields, because ReDim to upper bound 78
    ''' gives positions 0 through 78, and six single-column indexes. The first index is the primary
    ''' key on the auto-increment Adrnum.
    ''' </summary>
    Private Sub MakeMLA001()

        ' Under On Error Resume Next, any statement that fails is skipped silently and the routine
        ' carries on. Writing Fields(79) while the array stops at 78 is one such case, so a
        ' definition can come out incomplete without an error reaching the caller. Keep the ReDim
        ' bounds and the highest written position in step when adding columns.
        On Error Resume Next

        ' ReDim without Preserve discards whatever arrays MLA001 held before, so calling this
        ' routine again rebuilds the definition from scratch rather than appending to it. The
        ' bound is the last position, not the count: 78 here means 79 fields, and 5 means six
        ' indexes.
        ReDim MLA001.Fields(78)
        ReDim MLA001.Indexes(5)

        ' Each index needs its own field list sized before its Fields(0) can be written. These
        ' lines must follow the ReDim of Indexes above, because these elements only exist after
        ' it. Upper bound 0 makes every MLA001 index a single-column index.
        ReDim MLA001.Indexes(0).Fields(0)
        ReDim MLA001.Indexes(1).Fields(0)
        ReDim MLA001.Indexes(2).Fields(0)
        ReDim MLA001.Indexes(3).Fields(0)
        ReDim MLA001.Indexes(4).Fields(0)
        ReDim MLA001.Indexes(5).Fields(0)

        ' The table name is stored as a string separate from the variable, and that string is what
        ' the definition carries. Compare Language Codes further down, where the two differ.
        MLA001.Name = "MLA001"

        ' Positions in the Fields array set column order. The index definitions below refer to
        ' columns by these name strings, so renaming a field here means renaming it in every index
        ' that lists it.
        MLA001.Fields(0).Name = "Adrnum"
        MLA001.Fields(0).Type = 3
        ' Adrnum is the only column in MLA001 with AuotoInc set, and it is the column behind
        ' AdrnumKey, the primary key.
        MLA001.Fields(0).AuotoInc = True
        MLA001.Fields(1).Name = "Adrtitle"
        ' Text columns use the ADO constant adWChar with an explicit Len. For example, Adrname
        ' gets 50, while each of the four address lines gets 30.
        MLA001.Fields(1).Type = adWChar
        MLA001.Fields(1).Len = 30
        MLA001.Fields(2).Name = "Adrshon"
        MLA001.Fields(2).Type = adWChar
        MLA001.Fields(2).Len = 10
        MLA001.Fields(3).Name = "Adrname"
        MLA001.Fields(3).Type = adWChar
        MLA001.Fields(3).Len = 50
        MLA001.Fields(4).Name = "Adraddr1"
        MLA001.Fields(4).Type = adWChar
        MLA001.Fields(4).Len = 30
        MLA001.Fields(5).Name = "Adraddr2"
        MLA001.Fields(5).Type = adWChar
        MLA001.Fields(5).Len = 30
        MLA001.Fields(6).Name = "Adraddr3"
        MLA001.Fields(6).Type = adWChar
        MLA001.Fields(6).Len = 30
        MLA001.Fields(7).Name = "Adraddr4"
        MLA001.Fields(7).Type = adWChar
        MLA001.Fields(7).Len = 30
        MLA001.Fields(8).Name = "Adrzipc"
        MLA001.Fields(8).Type = adWChar
        MLA001.Fields(8).Len = 10
        MLA001.Fields(9).Name = "Adrplace"
        MLA001.Fields(9).Type = adWChar
        MLA001.Fields(9).Len = 30
        MLA001.Fields(10).Name = "Adrcount"
        MLA001.Fields(10).Type = adWChar
        MLA001.Fields(10).Len = 3
        MLA001.Fields(11).Name = "Adrphone"
        MLA001.Fields(11).Type = adWChar
        MLA001.Fields(11).Len = 20
        MLA001.Fields(12).Name = "AdrFax"
        MLA001.Fields(12).Type = adWChar
        MLA001.Fields(12).Len = 20
        MLA001.Fields(13).Name = "Adrtelex"
        MLA001.Fields(13).Type = adWChar
        MLA001.Fields(13).Len = 20
        MLA001.Fields(14).Name = "Adremail"
        MLA001.Fields(14).Type = adWChar
        MLA001.Fields(14).Len = 100
        MLA001.Fields(15).Name = "Adrwebsite"
        MLA001.Fields(15).Type = adWChar
        MLA001.Fields(15).Len = 100
        MLA001.Fields(16).Name = "Adrcellu"
        MLA001.Fields(16).Type = adWChar
        MLA001.Fields(16).Len = 20
        MLA001.Fields(17).Name = "Adrpager"
        MLA001.Fields(17).Type = adWChar
        MLA001.Fields(17).Len = 20
        ' Adrlang has Len 1, the same as the Code field of the Language Codes definition built
        ' below.
        MLA001.Fields(18).Name = "Adrlang"
        MLA001.Fields(18).Type = adWChar
        MLA001.Fields(18).Len = 1
        MLA001.Fields(19).Name = "Adrmemo"
        ' Memo columns such as Adrmemo and Adrgraphics use adLongVarWChar and get no Len. In every
        ' routine in this file, only adWChar columns set Len.
        MLA001.Fields(19).Type = adLongVarWChar
        MLA001.Fields(20).Name = "Adrcomm1"
        MLA001.Fields(20).Type = adWChar
        MLA001.Fields(20).Len = 30
        MLA001.Fields(21).Name = "Adrcomm2"
        MLA001.Fields(21).Type = adWChar
        MLA001.Fields(21).Len = 30
        MLA001.Fields(22).Name = "Adrcomm3"
        MLA001.Fields(22).Type = adWChar
        MLA001.Fields(22).Len = 30
        MLA001.Fields(23).Name = "Adrcomm4"
        MLA001.Fields(23).Type = adWChar
        MLA001.Fields(23).Len = 30
        MLA001.Fields(24).Name = "Adrcomm5"
        MLA001.Fields(24).Type = adWChar
        MLA001.Fields(24).Len = 30
        MLA001.Fields(25).Name = "Adrcomm6"
        MLA001.Fields(25).Type = adWChar
        MLA001.Fields(25).Len = 30
        MLA001.Fields(26).Name = "Adrcomm7"
        MLA001.Fields(26).Type = adWChar
        MLA001.Fields(26).Len = 30
        MLA001.Fields(27).Name = "Adrcomm8"
        MLA001.Fields(27).Type = adWChar
        MLA001.Fields(27).Len = 30
        MLA001.Fields(28).Name = "Adrcomm9"
        MLA001.Fields(28).Type = adWChar
        MLA001.Fields(28).Len = 30
        MLA001.Fields(29).Name = "Adrcomm10"
        MLA001.Fields(29).Type = adWChar
        MLA001.Fields(29).Len = 30
        MLA001.Fields(30).Name = "Adrgraphics"
        MLA001.Fields(30).Type = adLongVarWChar
        MLA001.Fields(31).Name = "Adrnum2"
        MLA001.Fields(31).Type = adWChar
        MLA001.Fields(31).Len = 20
        MLA001.Fields(32).Name = "Adrarea"
        MLA001.Fields(32).Type = adWChar
        MLA001.Fields(32).Len = 20
        MLA001.Fields(33).Name = "Adrlettg"
        MLA001.Fields(33).Type = adWChar
        MLA001.Fields(33).Len = 50
        ' Sixteen date columns, Adrdate1 to Adrdate16 at positions 34 to 49, all use numeric type
        ' code 7. The Date Entered and Date Updated audit columns use the same code.
        MLA001.Fields(34).Name = "Adrdate1"
        MLA001.Fields(34).Type = 7
        MLA001.Fields(35).Name = "Adrdate2"
        MLA001.Fields(35).Type = 7
        MLA001.Fields(36).Name = "Adrdate3"
        MLA001.Fields(36).Type = 7
        MLA001.Fields(37).Name = "Adrdate4"
        MLA001.Fields(37).Type = 7
        MLA001.Fields(38).Name = "Adrdate5"
        MLA001.Fields(38).Type = 7
        MLA001.Fields(39).Name = "Adrdate6"
        MLA001.Fields(39).Type = 7
        MLA001.Fields(40).Name = "Adrdate7"
        MLA001.Fields(40).Type = 7
        MLA001.Fields(41).Name = "Adrdate8"
        MLA001.Fields(41).Type = 7
        MLA001.Fields(42).Name = "Adrdate9"
        MLA001.Fields(42).Type = 7
        MLA001.Fields(43).Name = "Adrdate10"
        MLA001.Fields(43).Type = 7
        MLA001.Fields(44).Name = "Adrdate11"
        MLA001.Fields(44).Type = 7
        MLA001.Fields(45).Name = "Adrdate12"
        MLA001.Fields(45).Type = 7
        MLA001.Fields(46).Name = "Adrdate13"
        MLA001.Fields(46).Type = 7
        MLA001.Fields(47).Name = "Adrdate14"
        MLA001.Fields(47).Type = 7
        MLA001.Fields(48).Name = "Adrdate15"
        MLA001.Fields(48).Type = 7
        MLA001.Fields(49).Name = "Adrdate16"
        MLA001.Fields(49).Type = 7
        ' Eight numeric columns at positions 50 to 57 share type code 3 with Adrnum, but none of
        ' them sets AuotoInc.
        MLA001.Fields(50).Name = "Adrnumfield1"
        MLA001.Fields(50).Type = 3
        MLA001.Fields(51).Name = "Adrnumfield2"
        MLA001.Fields(51).Type = 3
        MLA001.Fields(52).Name = "Adrnumfield3"
        MLA001.Fields(52).Type = 3
        MLA001.Fields(53).Name = "Adrnumfield4"
        MLA001.Fields(53).Type = 3
        MLA001.Fields(54).Name = "Adrnumfield5"
        MLA001.Fields(54).Type = 3
        MLA001.Fields(55).Name = "Adrnumfield6"
        MLA001.Fields(55).Type = 3
        MLA001.Fields(56).Name = "Adrnumfield7"
        MLA001.Fields(56).Type = 3
        MLA001.Fields(57).Name = "Adrnumfield8"
        MLA001.Fields(57).Type = 3
        ' Ten flag columns at positions 58 to 67 are typed with the ADO constant adBoolean.
        MLA001.Fields(58).Name = "Adrcheck1"
        MLA001.Fields(58).Type = adBoolean
        MLA001.Fields(59).Name = "Adrcheck2"
        MLA001.Fields(59).Type = adBoolean
        MLA001.Fields(60).Name = "Adrcheck3"
        MLA001.Fields(60).Type = adBoolean
        MLA001.Fields(61).Name = "Adrcheck4"
        MLA001.Fields(61).Type = adBoolean
        MLA001.Fields(62).Name = "Adrcheck5"
        MLA001.Fields(62).Type = adBoolean
        MLA001.Fields(63).Name = "Adrcheck6"
        MLA001.Fields(63).Type = adBoolean
        MLA001.Fields(64).Name = "Adrcheck7"
        MLA001.Fields(64).Type = adBoolean
        MLA001.Fields(65).Name = "Adrcheck8"
        MLA001.Fields(65).Type = adBoolean
        MLA001.Fields(66).Name = "Adrcheck9"
        MLA001.Fields(66).Type = adBoolean
        MLA001.Fields(67).Name = "Adrcheck10"
        MLA001.Fields(67).Type = adBoolean
        ' The two Adrpagecall columns are the only ones in this file typed with numeric code 2.
        MLA001.Fields(68).Name = "Adrpagecall"
        MLA001.Fields(68).Type = 2
        MLA001.Fields(69).Name = "Adrpagecall2"
        MLA001.Fields(69).Type = 2
        ' The four audit columns Date Entered, Entered By, Date Updated and Updated By recur in
        ' MLA002, MLA003 and MLA004 with the same types and a Len of 10 for the user columns.
        ' Their names contain spaces, unlike the other MLA001 columns.
        MLA001.Fields(70).Name = "Date Entered"
        MLA001.Fields(70).Type = 7
        MLA001.Fields(71).Name = "Entered By"
        MLA001.Fields(71).Type = adWChar
        MLA001.Fields(71).Len = 10
        MLA001.Fields(72).Name = "Date Updated"
        MLA001.Fields(72).Type = 7
        MLA001.Fields(73).Name = "Updated By"
        MLA001.Fields(73).Type = adWChar
        MLA001.Fields(73).Len = 10
        ' EntryID, at 250, is the longest fixed-length text column in MLA001 and matches the
        ' EntryID length in MLA002.
        MLA001.Fields(74).Name = "EntryID"
        MLA001.Fields(74).Type = adWChar
        MLA001.Fields(74).Len = 250
        MLA001.Fields(75).Name = "Bonus"
        MLA001.Fields(75).Type = adWChar
        MLA001.Fields(75).Len = 100

        ' Financial, Qualification and Diseases close the list at positions 76 to 78, which
        ' exactly reaches the ReDim bound of 78. Any further column needs that bound raised first.
        MLA001.Fields(76).Name = "Financial"
        MLA001.Fields(76).Type = 3

        MLA001.Fields(77).Name = "Qualification"
        MLA001.Fields(77).Type = 3

        MLA001.Fields(78).Name = "Diseases"
        MLA001.Fields(78).Type = 3

        ' Six indexes fill positions 0 to 5, matching ReDim Indexes(5). Only index 0 has
        ' PrimaryKey set to True. The other five each cover one column: Adrshon, Adrzipc,
        ' Adrplace, Adrname and Adrnum2.
        MLA001.Indexes(0).Name = "AdrnumKey"
        MLA001.Indexes(0).Fields(0).Name = "Adrnum"
        MLA001.Indexes(0).PrimaryKey = True
        MLA001.Indexes(1).Name = "AdrshonKey"
        MLA001.Indexes(1).Fields(0).Name = "Adrshon"
        MLA001.Indexes(1).PrimaryKey = False
        MLA001.Indexes(2).Name = "AdrzipcKey"
        MLA001.Indexes(2).Fields(0).Name = "Adrzipc"
        MLA001.Indexes(2).PrimaryKey = False
        MLA001.Indexes(3).Name = "AdrplaceKey"
        MLA001.Indexes(3).Fields(0).Name = "Adrplace"
        MLA001.Indexes(3).PrimaryKey = False
        MLA001.Indexes(4).Name = "AdrnameKey"
        MLA001.Indexes(4).Fields(0).Name = "Adrname"
        MLA001.Indexes(4).PrimaryKey = False
        MLA001.Indexes(5).Name = "Adrnum2Key"
        MLA001.Indexes(5).Fields(0).Name = "Adrnum2"
        MLA001.Indexes(5).PrimaryKey = False

        ' SetDefault is set to False as the last step of every routine in this file.
        MLA001.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLCTF as a two-column lookup: a 6-long Code and a 250-long Text, with the primary
    ''' key on Code alone.
    ''' </summary>
    Private Sub MakeMLCTF()

        On Error Resume Next

        ' Upper bound 1 gives two fields, and upper bound 0 gives a single index with a single
        ' column.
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

        ' MLA001's index names all end in Key, but here the primary key is named PrimaryKey. Every
        ' definition after MLA001 reuses that same name for its primary key.
        MLCTF.Indexes(0).Name = "PrimaryKey"
        MLCTF.Indexes(0).Fields(0).Name = "Code"
        MLCTF.Indexes(0).PrimaryKey = True

        MLCTF.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLA002 with 69 fields and five indexes. Its primary key is composite: Aconum, a
    ''' plain numeric column, plus the auto-increment Acokey. A row is therefore identified by the
    ''' pair, not by Aconum alone.
    ''' </summary>
    Private Sub MakeMLA002()

        On Error Resume Next

        ' Upper bounds 68 and 4 give 69 fields and five indexes.
        ReDim MLA002.Fields(68)
        ReDim MLA002.Indexes(4)

        ' Indexes 0 and 3 cover two columns each, so their field lists get upper bound 1; the
        ' others get 0. If an index's Fields(1) were written without the larger bound, the
        ' assignment would fail and On Error Resume Next would drop the second column silently.
        ReDim MLA002.Indexes(0).Fields(1)
        ReDim MLA002.Indexes(1).Fields(0)
        ReDim MLA002.Indexes(2).Fields(0)
        ReDim MLA002.Indexes(3).Fields(1)
        ReDim MLA002.Indexes(4).Fields(0)

        MLA002.Name = "MLA002"

        ' Aconum has type code 3 but no AuotoInc flag. In this table the auto-increment column is
        ' Acokey, at position 1.
        MLA002.Fields(0).Name = "Aconum"
        MLA002.Fields(0).Type = 3
        MLA002.Fields(1).Name = "Acokey"
        MLA002.Fields(1).Type = 3
        MLA002.Fields(1).AuotoInc = True
        MLA002.Fields(2).Name = "Acotitle"
        MLA002.Fields(2).Type = adWChar
        MLA002.Fields(2).Len = 30
        MLA002.Fields(3).Name = "Acofirstn"
        MLA002.Fields(3).Type = adWChar
        MLA002.Fields(3).Len = 30
        MLA002.Fields(4).Name = "Acolastn"
        MLA002.Fields(4).Type = adWChar
        MLA002.Fields(4).Len = 30
        MLA002.Fields(5).Name = "Acoposi"
        MLA002.Fields(5).Type = adWChar
        MLA002.Fields(5).Len = 30
        MLA002.Fields(6).Name = "Acophone"
        MLA002.Fields(6).Type = adWChar
        MLA002.Fields(6).Len = 20
        MLA002.Fields(7).Name = "Acofax"
        MLA002.Fields(7).Type = adWChar
        MLA002.Fields(7).Len = 20
        MLA002.Fields(8).Name = "Acotelex"
        MLA002.Fields(8).Type = adWChar
        MLA002.Fields(8).Len = 20
        MLA002.Fields(9).Name = "Acoemail"
        MLA002.Fields(9).Type = adWChar
        MLA002.Fields(9).Len = 100
        MLA002.Fields(10).Name = "Acowebsite"
        MLA002.Fields(10).Type = adWChar
        MLA002.Fields(10).Len = 100
        MLA002.Fields(11).Name = "Acocellu"
        MLA002.Fields(11).Type = adWChar
        MLA002.Fields(11).Len = 20
        MLA002.Fields(12).Name = "Acopager"
        MLA002.Fields(12).Type = adWChar
        MLA002.Fields(12).Len = 20
        MLA002.Fields(13).Name = "Acolettg"
        MLA002.Fields(13).Type = adWChar
        MLA002.Fields(13).Len = 50
        MLA002.Fields(14).Name = "Acomemo"
        MLA002.Fields(14).Type = adLongVarWChar
        ' MLA002 has two one-character language columns, where MLA001 has one.
        MLA002.Fields(15).Name = "Acolang1"
        MLA002.Fields(15).Type = adWChar
        MLA002.Fields(15).Len = 1
        MLA002.Fields(16).Name = "Acolang2"
        MLA002.Fields(16).Type = adWChar
        MLA002.Fields(16).Len = 1
        MLA002.Fields(17).Name = "Acocomm1"
        MLA002.Fields(17).Type = adWChar
        MLA002.Fields(17).Len = 30
        MLA002.Fields(18).Name = "Acocomm2"
        MLA002.Fields(18).Type = adWChar
        MLA002.Fields(18).Len = 30
        MLA002.Fields(19).Name = "Acocomm3"
        MLA002.Fields(19).Type = adWChar
        MLA002.Fields(19).Len = 30
        MLA002.Fields(20).Name = "Acocomm4"
        MLA002.Fields(20).Type = adWChar
        MLA002.Fields(20).Len = 30
        MLA002.Fields(21).Name = "Acocomm5"
        MLA002.Fields(21).Type = adWChar
        MLA002.Fields(21).Len = 30
        MLA002.Fields(22).Name = "Acocomm6"
        MLA002.Fields(22).Type = adWChar
        MLA002.Fields(22).Len = 30
        MLA002.Fields(23).Name = "Acocomm7"
        MLA002.Fields(23).Type = adWChar
        MLA002.Fields(23).Len = 30
        MLA002.Fields(24).Name = "Acocomm8"
        MLA002.Fields(24).Type = adWChar
        MLA002.Fields(24).Len = 30
        MLA002.Fields(25).Name = "Acocomm9"
        MLA002.Fields(25).Type = adWChar
        MLA002.Fields(25).Len = 30
        MLA002.Fields(26).Name = "Acocomm10"
        MLA002.Fields(26).Type = adWChar
        MLA002.Fields(26).Len = 30
        ' Aconomail is a Boolean placed among the text columns, apart from the ten Acocheck flags
        ' at positions 54 to 63.
        MLA002.Fields(27).Name = "Aconomail"
        MLA002.Fields(27).Type = adBoolean
        MLA002.Fields(28).Name = "Aconum2"
        MLA002.Fields(28).Type = adWChar
        MLA002.Fields(28).Len = 20
        MLA002.Fields(29).Name = "Acographics"
        MLA002.Fields(29).Type = adLongVarWChar
        MLA002.Fields(30).Name = "Acodate1"
        MLA002.Fields(30).Type = 7
        MLA002.Fields(31).Name = "Acodate2"
        MLA002.Fields(31).Type = 7
        MLA002.Fields(32).Name = "Acodate3"
        MLA002.Fields(32).Type = 7
        MLA002.Fields(33).Name = "Acodate4"
        MLA002.Fields(33).Type = 7
        MLA002.Fields(34).Name = "Acodate5"
        MLA002.Fields(34).Type = 7
        MLA002.Fields(35).Name = "Acodate6"
        MLA002.Fields(35).Type = 7
        MLA002.Fields(36).Name = "Acodate7"
        MLA002.Fields(36).Type = 7
        MLA002.Fields(37).Name = "Acodate8"
        MLA002.Fields(37).Type = 7
        MLA002.Fields(38).Name = "Acodate9"
        MLA002.Fields(38).Type = 7
        MLA002.Fields(39).Name = "Acodate10"
        MLA002.Fields(39).Type = 7
        MLA002.Fields(40).Name = "Acodate11"
        MLA002.Fields(40).Type = 7
        MLA002.Fields(41).Name = "Acodate12"
        MLA002.Fields(41).Type = 7
        MLA002.Fields(42).Name = "Acodate13"
        MLA002.Fields(42).Type = 7
        MLA002.Fields(43).Name = "Acodate14"
        MLA002.Fields(43).Type = 7
        MLA002.Fields(44).Name = "Acodate15"
        MLA002.Fields(44).Type = 7
        MLA002.Fields(45).Name = "Acodate16"
        MLA002.Fields(45).Type = 7
        MLA002.Fields(46).Name = "Aconumfield1"
        MLA002.Fields(46).Type = 3
        MLA002.Fields(47).Name = "Aconumfield2"
        MLA002.Fields(47).Type = 3
        MLA002.Fields(48).Name = "Aconumfield3"
        MLA002.Fields(48).Type = 3
        MLA002.Fields(49).Name = "Aconumfield4"
        MLA002.Fields(49).Type = 3
        MLA002.Fields(50).Name = "Aconumfield5"
        MLA002.Fields(50).Type = 3
        MLA002.Fields(51).Name = "Aconumfield6"
        MLA002.Fields(51).Type = 3
        MLA002.Fields(52).Name = "Aconumfield7"
        MLA002.Fields(52).Type = 3
        MLA002.Fields(53).Name = "Aconumfield8"
        MLA002.Fields(53).Type = 3
        MLA002.Fields(54).Name = "Acocheck1"
        MLA002.Fields(54).Type = adBoolean
        MLA002.Fields(55).Name = "Acocheck2"
        MLA002.Fields(55).Type = adBoolean
        MLA002.Fields(56).Name = "Acocheck3"
        MLA002.Fields(56).Type = adBoolean
        MLA002.Fields(57).Name = "Acocheck4"
        MLA002.Fields(57).Type = adBoolean
        MLA002.Fields(58).Name = "Acocheck5"
        MLA002.Fields(58).Type = adBoolean
        MLA002.Fields(59).Name = "Acocheck6"
        MLA002.Fields(59).Type = adBoolean
        MLA002.Fields(60).Name = "Acocheck7"
        MLA002.Fields(60).Type = adBoolean
        MLA002.Fields(61).Name = "Acocheck8"
        MLA002.Fields(61).Type = adBoolean
        MLA002.Fields(62).Name = "Acocheck9"
        MLA002.Fields(62).Type = adBoolean
        MLA002.Fields(63).Name = "Acocheck10"
        MLA002.Fields(63).Type = adBoolean
        ' EntryID comes before the audit columns here but after them in MLA001, so column order
        ' differs between tables even where the names match.
        MLA002.Fields(64).Name = "EntryID"
        MLA002.Fields(64).Type = adWChar
        MLA002.Fields(64).Len = 250
        MLA002.Fields(65).Name = "Date Entered"
        MLA002.Fields(65).Type = 7
        MLA002.Fields(66).Name = "Entered By"
        MLA002.Fields(66).Type = adWChar
        MLA002.Fields(66).Len = 10
        MLA002.Fields(67).Name = "Date Updated"
        MLA002.Fields(67).Type = 7
        MLA002.Fields(68).Name = "Updated By"
        MLA002.Fields(68).Type = adWChar
        MLA002.Fields(68).Len = 10

        ' Column order inside an index is set by position. The primary key lists Aconum before
        ' Acokey, and AconumKey repeats Aconum alone as a separate single-column index.
        MLA002.Indexes(0).Name = "PrimaryKey"
        MLA002.Indexes(0).Fields(0).Name = "Aconum"
        MLA002.Indexes(0).Fields(1).Name = "Acokey"
        MLA002.Indexes(0).PrimaryKey = True
        MLA002.Indexes(1).Name = "AcolastnKey"
        MLA002.Indexes(1).Fields(0).Name = "Acolastn"
        MLA002.Indexes(1).PrimaryKey = False
        MLA002.Indexes(2).Name = "AconumKey"
        MLA002.Indexes(2).Fields(0).Name = "Aconum"
        MLA002.Indexes(2).PrimaryKey = False
        ' SecondaryKey pairs Aconum2 with Acokey, while Aconum2Key covers Aconum2 alone. Only
        ' index 0 has PrimaryKey set to True.
        MLA002.Indexes(3).Name = "SecondaryKey"
        MLA002.Indexes(3).Fields(0).Name = "Aconum2"
        MLA002.Indexes(3).Fields(1).Name = "Acokey"
        MLA002.Indexes(3).PrimaryKey = False
        MLA002.Indexes(4).Name = "Aconum2Key"
        MLA002.Indexes(4).Fields(0).Name = "Aconum2"
        MLA002.Indexes(4).PrimaryKey = False

        MLA002.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLA003 as a six-column table: an auto-increment Agrnum as primary key, a 30-long
    ''' Agrname with its own index, and the four audit columns.
    ''' </summary>
    Private Sub MakeMLA003()

        On Error Resume Next

        ' Fields(5) gives positions 0 to 5, and Indexes(1) gives two single-column indexes.
        ReDim MLA003.Fields(5)
        ReDim MLA003.Indexes(1)

        ReDim MLA003.Indexes(0).Fields(0)
        ReDim MLA003.Indexes(1).Fields(0)

        MLA003.Name = "MLA003"

        MLA003.Fields(0).Name = "Agrnum"
        MLA003.Fields(0).Type = 3
        MLA003.Fields(0).AuotoInc = True
        MLA003.Fields(1).Name = "Agrname"
        MLA003.Fields(1).Type = adWChar
        MLA003.Fields(1).Len = 30
        MLA003.Fields(2).Name = "Date Entered"
        MLA003.Fields(2).Type = 7
        MLA003.Fields(3).Name = "Entered By"
        MLA003.Fields(3).Type = adWChar
        MLA003.Fields(3).Len = 10
        MLA003.Fields(4).Name = "Date Updated"
        MLA003.Fields(4).Type = 7
        MLA003.Fields(5).Name = "Updated By"
        MLA003.Fields(5).Type = adWChar
        MLA003.Fields(5).Len = 10

        MLA003.Indexes(0).Name = "PrimaryKey"
        MLA003.Indexes(0).Fields(0).Name = "Agrnum"
        MLA003.Indexes(0).PrimaryKey = True
        MLA003.Indexes(1).Name = "AgrnameKey"
        MLA003.Indexes(1).Fields(0).Name = "Agrname"
        MLA003.Indexes(1).PrimaryKey = False

        MLA003.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLA004 with two numeric columns, Agmnum and Agmname, plus the four audit columns.
    ''' Neither of those two columns sets AuotoInc, and the primary key spans both of them.
    ''' </summary>
    Private Sub MakeMLA004()

        On Error Resume Next

        ReDim MLA004.Fields(5)
        ReDim MLA004.Indexes(2)

        ReDim MLA004.Indexes(0).Fields(1)
        ReDim MLA004.Indexes(1).Fields(0)
        ReDim MLA004.Indexes(2).Fields(0)

        MLA004.Name = "MLA004"

        MLA004.Fields(0).Name = "Agmnum"
        MLA004.Fields(0).Type = 3
        ' Agmname is given numeric type code 3, not a text type, so it is defined like Agmnum
        ' rather than like Agrname in MLA003.
        MLA004.Fields(1).Name = "Agmname"
        MLA004.Fields(1).Type = 3
        MLA004.Fields(2).Name = "Date Entered"
        MLA004.Fields(2).Type = 7
        MLA004.Fields(3).Name = "Entered By"
        MLA004.Fields(3).Type = adWChar
        MLA004.Fields(3).Len = 10
        MLA004.Fields(4).Name = "Date Updated"
        MLA004.Fields(4).Type = 7
        MLA004.Fields(5).Name = "Updated By"
        MLA004.Fields(5).Type = adWChar
        MLA004.Fields(5).Len = 10

        ' The composite primary key lists Agmnum first, then Agmname. Each of the two also gets
        ' its own single-column index, and these are the only index names in this file ending in
        ' lowercase key.
        MLA004.Indexes(0).Name = "PrimaryKey"
        MLA004.Indexes(0).Fields(0).Name = "Agmnum"
        MLA004.Indexes(0).Fields(1).Name = "Agmname"
        MLA004.Indexes(0).PrimaryKey = True
        MLA004.Indexes(1).Name = "Agmnamekey"
        MLA004.Indexes(1).Fields(0).Name = "Agmname"
        MLA004.Indexes(1).PrimaryKey = False
        MLA004.Indexes(2).Name = "Agmnumkey"
        MLA004.Indexes(2).Fields(0).Name = "Agmnum"
        MLA004.Indexes(2).PrimaryKey = False

        MLA004.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines a two-column lookup from one-character codes to 30-long language names, with the
    ''' primary key on Code.
    ''' </summary>
    Private Sub MakeLanguageCodes()

        On Error Resume Next
        ReDim LanguageCodes.Fields(1)
        ReDim LanguageCodes.Indexes(0)

        ReDim LanguageCodes.Indexes(0).Fields(0)

        ' The stored name Language Codes contains a space and differs from the variable
        ' LanguageCodes. Only the name string is carried in the definition.
        LanguageCodes.Name = "Language Codes"
        LanguageCodes.Fields(0).Name = "Code"
        LanguageCodes.Fields(0).Type = adWChar
        LanguageCodes.Fields(0).Len = 1
        LanguageCodes.Fields(1).Name = "Language"
        LanguageCodes.Fields(1).Type = adWChar
        LanguageCodes.Fields(1).Len = 30

        LanguageCodes.Indexes(0).Name = "PrimaryKey"
        LanguageCodes.Indexes(0).Fields(0).Name = "Code"
        LanguageCodes.Indexes(0).PrimaryKey = True

        LanguageCodes.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines Reports with a numeric Nr key, a 50-long Variable column with its own index, and
    ''' four 50-long label columns numbered 0 to 3.
    ''' </summary>
    Private Sub MakeReports()

        On Error Resume Next

        ReDim Reports.Fields(5)
        ReDim Reports.Indexes(1)

        ReDim Reports.Indexes(0).Fields(0)
        ReDim Reports.Indexes(1).Fields(0)

        Reports.Name = "Reports"

        Reports.Fields(0).Name = "Nr"
        Reports.Fields(0).Type = 3
        Reports.Fields(1).Name = "Variable"
        Reports.Fields(1).Type = adWChar
        Reports.Fields(1).Len = 50
        ' The label columns are named Label 0 through Label 3, with spaces, and their numbering
        ' starts at 0. The numbered columns in MLA001 and MLA002 start at 1.
        Reports.Fields(2).Name = "Label 0"
        Reports.Fields(2).Type = adWChar
        Reports.Fields(2).Len = 50
        Reports.Fields(3).Name = "Label 1"
        Reports.Fields(3).Type = adWChar
        Reports.Fields(3).Len = 50
        Reports.Fields(4).Name = "Label 2"
        Reports.Fields(4).Type = adWChar
        Reports.Fields(4).Len = 50
        Reports.Fields(5).Name = "Label 3"
        Reports.Fields(5).Type = adWChar
        Reports.Fields(5).Len = 50

        ' Nr has no AuotoInc flag, so this primary key column is not auto-increment, unlike the
        ' ones in MLA001 and MLA003.
        Reports.Indexes(0).Name = "PrimaryKey"
        Reports.Indexes(0).Fields(0).Name = "Nr"
        Reports.Indexes(0).PrimaryKey = True
        Reports.Indexes(1).Name = "VariableKey"
        Reports.Indexes(1).Fields(0).Name = "Variable"
        Reports.Indexes(1).PrimaryKey = False

        Reports.SetDefault = False

    End Sub

End Class
