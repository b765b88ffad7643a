Imports melraNo.innGlobal

Partial Public Class ctOrder


    ''' <summary>
    ''' Fills tempComp with the MLOBJ01 layout: auto-increment key Nr, 20 each of check, date and
    ''' number columns, 40 text columns, a description, a name and three Default columns.
    ''' </summary>
    Private Sub MakeMLOBJ01()
        ' Any exception is swallowed here. tempComp keeps whatever was assigned before the
        ' failure, and the caller gets no sign of it.
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(105)
            ' Upper bound 0 gives one index entry, which becomes the primary key on Nr. Without
            ' Preserve, any index entries that the previous layout left in tempComp are discarded.
            ReDim tempComp.Indexes(0)
            ' This must come after the ReDim of Indexes, which builds new index entries without a
            ' Fields array.
            ReDim tempComp.Indexes(0).Fields(0)

            ' Name replaces the table name set by whichever Make method ran last, just as the
            ' Fields and Indexes arrays above replace theirs.
            tempComp.Name = "MLOBJ01"
            tempComp.Fields(0).Name = "Nr"
            ' Column types here use named constants such as adInteger and adBoolean, where the
            ' discount and status layouts write raw type numbers.
            tempComp.Fields(0).Type = adInteger
            ' AuotoInc is spelled as it stands on the field type. Only Fields(0) sets it in this
            ' layout.
            tempComp.Fields(0).AuotoInc = True
            ' Columns run in text sort order, so 10 to 19 come before 2. Objcheck2 is Fields(12),
            ' not Fields(2), and the date, number and text groups follow the same pattern.
            tempComp.Fields(1).Name = "Objcheck1"
            tempComp.Fields(1).Type = adBoolean
            ' ReDim Preserve with upper bound 0 keeps at most one earlier entry and drops the
            ' rest. For example, a 20-entry BitDefault left by an earlier MLOBJ01 call shrinks to
            ' one slot here, then grows again one entry per check column.
            ReDim Preserve tempComp.BitDefault(0)
            ' BitDefault(0) is overwritten at once, so any name that Preserve kept from a previous
            ' layout does not survive.
            tempComp.BitDefault(0) = "Objcheck1"
            tempComp.Fields(2).Name = "Objcheck10"
            tempComp.Fields(2).Type = adBoolean
            ' Each check column grows BitDefault by one entry, so BitDefault(k) names Fields(k +
            ' 1). Here BitDefault(1) is Objcheck10 in Fields(2), and after Objcheck9 the upper
            ' bound is 19, giving 20 names.
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Objcheck10"
            tempComp.Fields(3).Name = "Objcheck11"
            tempComp.Fields(3).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Objcheck11"
            tempComp.Fields(4).Name = "Objcheck12"
            tempComp.Fields(4).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "Objcheck12"
            tempComp.Fields(5).Name = "Objcheck13"
            tempComp.Fields(5).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(4)
            tempComp.BitDefault(4) = "Objcheck13"
            tempComp.Fields(6).Name = "Objcheck14"
            tempComp.Fields(6).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(5)
            tempComp.BitDefault(5) = "Objcheck14"
            tempComp.Fields(7).Name = "Objcheck15"
            tempComp.Fields(7).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(6)
            tempComp.BitDefault(6) = "Objcheck15"
            tempComp.Fields(8).Name = "Objcheck16"
            tempComp.Fields(8).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(7)
            tempComp.BitDefault(7) = "Objcheck16"
            tempComp.Fields(9).Name = "Objcheck17"
            tempComp.Fields(9).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(8)
            tempComp.BitDefault(8) = "Objcheck17"
            tempComp.Fields(10).Name = "Objcheck18"
            tempComp.Fields(10).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(9)
            tempComp.BitDefault(9) = "Objcheck18"
            tempComp.Fields(11).Name = "Objcheck19"
            tempComp.Fields(11).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(10)
            tempComp.BitDefault(10) = "Objcheck19"
            ' BitDefault(11) pairs with Fields(12) here, so the one-step offset between the two
            ' arrays holds across the jump from Objcheck19 to Objcheck2.
            tempComp.Fields(12).Name = "Objcheck2"
            tempComp.Fields(12).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(11)
            tempComp.BitDefault(11) = "Objcheck2"
            tempComp.Fields(13).Name = "Objcheck20"
            tempComp.Fields(13).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(12)
            tempComp.BitDefault(12) = "Objcheck20"
            tempComp.Fields(14).Name = "Objcheck3"
            tempComp.Fields(14).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(13)
            tempComp.BitDefault(13) = "Objcheck3"
            tempComp.Fields(15).Name = "Objcheck4"
            tempComp.Fields(15).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(14)
            tempComp.BitDefault(14) = "Objcheck4"
            tempComp.Fields(16).Name = "Objcheck5"
            tempComp.Fields(16).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(15)
            tempComp.BitDefault(15) = "Objcheck5"
            tempComp.Fields(17).Name = "Objcheck6"
            tempComp.Fields(17).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(16)
            tempComp.BitDefault(16) = "Objcheck6"
            tempComp.Fields(18).Name = "Objcheck7"
            tempComp.Fields(18).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(17)
            tempComp.BitDefault(17) = "Objcheck7"
            tempComp.Fields(19).Name = "Objcheck8"
            tempComp.Fields(19).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(18)
            tempComp.BitDefault(18) = "Objcheck8"
            tempComp.Fields(20).Name = "Objcheck9"
            tempComp.Fields(20).Type = adBoolean
            ' This is the last time BitDefault grows in this layout. It ends with upper bound 19,
            ' and the date, number and text columns add no entries.
            ReDim Preserve tempComp.BitDefault(19)
            tempComp.BitDefault(19) = "Objcheck9"
            ' Date columns fill Fields(21) to Fields(40), twenty in all. They set neither Len nor
            ' AuotoInc.
            tempComp.Fields(21).Name = "Objdate1"
            tempComp.Fields(21).Type = adDate
            tempComp.Fields(22).Name = "Objdate10"
            tempComp.Fields(22).Type = adDate
            tempComp.Fields(23).Name = "Objdate11"
            tempComp.Fields(23).Type = adDate
            tempComp.Fields(24).Name = "Objdate12"
            tempComp.Fields(24).Type = adDate
            tempComp.Fields(25).Name = "Objdate13"
            tempComp.Fields(25).Type = adDate
            tempComp.Fields(26).Name = "Objdate14"
            tempComp.Fields(26).Type = adDate
            tempComp.Fields(27).Name = "Objdate15"
            tempComp.Fields(27).Type = adDate
            tempComp.Fields(28).Name = "Objdate16"
            tempComp.Fields(28).Type = adDate
            tempComp.Fields(29).Name = "Objdate17"
            tempComp.Fields(29).Type = adDate
            tempComp.Fields(30).Name = "Objdate18"
            tempComp.Fields(30).Type = adDate
            tempComp.Fields(31).Name = "Objdate19"
            tempComp.Fields(31).Type = adDate
            tempComp.Fields(32).Name = "Objdate2"
            tempComp.Fields(32).Type = adDate
            tempComp.Fields(33).Name = "Objdate20"
            tempComp.Fields(33).Type = adDate
            tempComp.Fields(34).Name = "Objdate3"
            tempComp.Fields(34).Type = adDate
            tempComp.Fields(35).Name = "Objdate4"
            tempComp.Fields(35).Type = adDate
            tempComp.Fields(36).Name = "Objdate5"
            tempComp.Fields(36).Type = adDate
            tempComp.Fields(37).Name = "Objdate6"
            tempComp.Fields(37).Type = adDate
            tempComp.Fields(38).Name = "Objdate7"
            tempComp.Fields(38).Type = adDate
            tempComp.Fields(39).Name = "Objdate8"
            tempComp.Fields(39).Type = adDate
            tempComp.Fields(40).Name = "Objdate9"
            tempComp.Fields(40).Type = adDate
            tempComp.Fields(41).Name = "Objdescription"
            ' Long text type, so no Len is set, unlike the adWChar columns.
            tempComp.Fields(41).Type = adLongVarWChar
            tempComp.Fields(42).Name = "Objname"
            tempComp.Fields(42).Type = adWChar
            ' 50 is the length for Objname and for all 40 Objtext columns.
            tempComp.Fields(42).Len = 50
            ' Number columns take Fields(43) to Fields(62). Like the dates, they are twenty
            ' columns in text order, so Objnumfield2 is Fields(54) and Objnumfield20 is
            ' Fields(55).
            tempComp.Fields(43).Name = "Objnumfield1"
            tempComp.Fields(43).Type = adInteger
            tempComp.Fields(44).Name = "Objnumfield10"
            tempComp.Fields(44).Type = adInteger
            tempComp.Fields(45).Name = "Objnumfield11"
            tempComp.Fields(45).Type = adInteger
            tempComp.Fields(46).Name = "Objnumfield12"
            tempComp.Fields(46).Type = adInteger
            tempComp.Fields(47).Name = "Objnumfield13"
            tempComp.Fields(47).Type = adInteger
            tempComp.Fields(48).Name = "Objnumfield14"
            tempComp.Fields(48).Type = adInteger
            tempComp.Fields(49).Name = "Objnumfield15"
            tempComp.Fields(49).Type = adInteger
            tempComp.Fields(50).Name = "Objnumfield16"
            tempComp.Fields(50).Type = adInteger
            tempComp.Fields(51).Name = "Objnumfield17"
            tempComp.Fields(51).Type = adInteger
            tempComp.Fields(52).Name = "Objnumfield18"
            tempComp.Fields(52).Type = adInteger
            tempComp.Fields(53).Name = "Objnumfield19"
            tempComp.Fields(53).Type = adInteger
            tempComp.Fields(54).Name = "Objnumfield2"
            tempComp.Fields(54).Type = adInteger
            tempComp.Fields(55).Name = "Objnumfield20"
            tempComp.Fields(55).Type = adInteger
            tempComp.Fields(56).Name = "Objnumfield3"
            tempComp.Fields(56).Type = adInteger
            tempComp.Fields(57).Name = "Objnumfield4"
            tempComp.Fields(57).Type = adInteger
            tempComp.Fields(58).Name = "Objnumfield5"
            tempComp.Fields(58).Type = adInteger
            tempComp.Fields(59).Name = "Objnumfield6"
            tempComp.Fields(59).Type = adInteger
            tempComp.Fields(60).Name = "Objnumfield7"
            tempComp.Fields(60).Type = adInteger
            tempComp.Fields(61).Name = "Objnumfield8"
            tempComp.Fields(61).Type = adInteger
            tempComp.Fields(62).Name = "Objnumfield9"
            tempComp.Fields(62).Type = adInteger
            ' Text columns run from Fields(63) to Fields(102), forty in all. Code that looks them
            ' up by position must expect Objtext3 at Fields(85), right after Objtext29.
            tempComp.Fields(63).Name = "Objtext1"
            tempComp.Fields(63).Type = adWChar
            tempComp.Fields(63).Len = 50
            tempComp.Fields(64).Name = "Objtext10"
            tempComp.Fields(64).Type = adWChar
            tempComp.Fields(64).Len = 50
            tempComp.Fields(65).Name = "Objtext11"
            tempComp.Fields(65).Type = adWChar
            tempComp.Fields(65).Len = 50
            tempComp.Fields(66).Name = "Objtext12"
            tempComp.Fields(66).Type = adWChar
            tempComp.Fields(66).Len = 50
            tempComp.Fields(67).Name = "Objtext13"
            tempComp.Fields(67).Type = adWChar
            tempComp.Fields(67).Len = 50
            tempComp.Fields(68).Name = "Objtext14"
            tempComp.Fields(68).Type = adWChar
            tempComp.Fields(68).Len = 50
            tempComp.Fields(69).Name = "Objtext15"
            tempComp.Fields(69).Type = adWChar
            tempComp.Fields(69).Len = 50
            tempComp.Fields(70).Name = "Objtext16"
            tempComp.Fields(70).Type = adWChar
            tempComp.Fields(70).Len = 50
            tempComp.Fields(71).Name = "Objtext17"
            tempComp.Fields(71).Type = adWChar
            tempComp.Fields(71).Len = 50
            tempComp.Fields(72).Name = "Objtext18"
            tempComp.Fields(72).Type = adWChar
            tempComp.Fields(72).Len = 50
            tempComp.Fields(73).Name = "Objtext19"
            tempComp.Fields(73).Type = adWChar
            tempComp.Fields(73).Len = 50
            tempComp.Fields(74).Name = "Objtext2"
            tempComp.Fields(74).Type = adWChar
            tempComp.Fields(74).Len = 50
            tempComp.Fields(75).Name = "Objtext20"
            tempComp.Fields(75).Type = adWChar
            tempComp.Fields(75).Len = 50
            tempComp.Fields(76).Name = "Objtext21"
            tempComp.Fields(76).Type = adWChar
            tempComp.Fields(76).Len = 50
            tempComp.Fields(77).Name = "Objtext22"
            tempComp.Fields(77).Type = adWChar
            tempComp.Fields(77).Len = 50
            tempComp.Fields(78).Name = "Objtext23"
            tempComp.Fields(78).Type = adWChar
            tempComp.Fields(78).Len = 50
            tempComp.Fields(79).Name = "Objtext24"
            tempComp.Fields(79).Type = adWChar
            tempComp.Fields(79).Len = 50
            tempComp.Fields(80).Name = "Objtext25"
            tempComp.Fields(80).Type = adWChar
            tempComp.Fields(80).Len = 50
            tempComp.Fields(81).Name = "Objtext26"
            tempComp.Fields(81).Type = adWChar
            tempComp.Fields(81).Len = 50
            tempComp.Fields(82).Name = "Objtext27"
            tempComp.Fields(82).Type = adWChar
            tempComp.Fields(82).Len = 50
            tempComp.Fields(83).Name = "Objtext28"
            tempComp.Fields(83).Type = adWChar
            tempComp.Fields(83).Len = 50
            tempComp.Fields(84).Name = "Objtext29"
            tempComp.Fields(84).Type = adWChar
            tempComp.Fields(84).Len = 50
            tempComp.Fields(85).Name = "Objtext3"
            tempComp.Fields(85).Type = adWChar
            tempComp.Fields(85).Len = 50
            tempComp.Fields(86).Name = "Objtext30"
            tempComp.Fields(86).Type = adWChar
            tempComp.Fields(86).Len = 50
            tempComp.Fields(87).Name = "Objtext31"
            tempComp.Fields(87).Type = adWChar
            tempComp.Fields(87).Len = 50
            tempComp.Fields(88).Name = "Objtext32"
            tempComp.Fields(88).Type = adWChar
            tempComp.Fields(88).Len = 50
            tempComp.Fields(89).Name = "Objtext33"
            tempComp.Fields(89).Type = adWChar
            tempComp.Fields(89).Len = 50
            tempComp.Fields(90).Name = "Objtext34"
            tempComp.Fields(90).Type = adWChar
            tempComp.Fields(90).Len = 50
            tempComp.Fields(91).Name = "Objtext35"
            tempComp.Fields(91).Type = adWChar
            tempComp.Fields(91).Len = 50
            tempComp.Fields(92).Name = "Objtext36"
            tempComp.Fields(92).Type = adWChar
            tempComp.Fields(92).Len = 50
            tempComp.Fields(93).Name = "Objtext37"
            tempComp.Fields(93).Type = adWChar
            tempComp.Fields(93).Len = 50
            tempComp.Fields(94).Name = "Objtext38"
            tempComp.Fields(94).Type = adWChar
            tempComp.Fields(94).Len = 50
            tempComp.Fields(95).Name = "Objtext39"
            tempComp.Fields(95).Type = adWChar
            tempComp.Fields(95).Len = 50
            tempComp.Fields(96).Name = "Objtext4"
            tempComp.Fields(96).Type = adWChar
            tempComp.Fields(96).Len = 50
            tempComp.Fields(97).Name = "Objtext40"
            tempComp.Fields(97).Type = adWChar
            tempComp.Fields(97).Len = 50
            tempComp.Fields(98).Name = "Objtext5"
            tempComp.Fields(98).Type = adWChar
            tempComp.Fields(98).Len = 50
            tempComp.Fields(99).Name = "Objtext6"
            tempComp.Fields(99).Type = adWChar
            tempComp.Fields(99).Len = 50
            tempComp.Fields(100).Name = "Objtext7"
            tempComp.Fields(100).Type = adWChar
            tempComp.Fields(100).Len = 50
            tempComp.Fields(101).Name = "Objtext8"
            tempComp.Fields(101).Type = adWChar
            tempComp.Fields(101).Len = 50
            ' Objtext9 at Fields(102) closes the text group. Fields(103) to Fields(105) below
            ' bring the total to 106 entries, matching the upper bound 105 set at the start.
            tempComp.Fields(102).Name = "Objtext9"
            tempComp.Fields(102).Type = adWChar
            tempComp.Fields(102).Len = 50
            ' The three Default columns are placed after the sorted Obj groups, outside the text
            ' sort order.
            tempComp.Fields(103).Name = "DefaultAdrnum"
            tempComp.Fields(103).Type = adInteger
            tempComp.Fields(104).Name = "DefaultCusnum"
            tempComp.Fields(104).Type = adInteger
            tempComp.Fields(105).Name = "DefaultCorrnum"
            ' Fields(105) is the last slot the opening ReDim allows. A new column needs that bound
            ' raised first; otherwise the assignment throws an index error, and the Catch below
            ' hides it.
            tempComp.Fields(105).Type = adInteger

            ' Nr is both the auto-increment column and the primary key, so inserts need not supply
            ' it.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            ' True only in the two layouts here that fill BitDefault, MLOBJ01 and ProjectInfo.
            tempComp.SetDefault = True


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills tempComp with the Object Documents layout: auto-increment key DocNr, with ObjNr
    ''' carried in its own index.
    ''' </summary>
    Private Sub MakeObjectDocuments()
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(7)
            ' Two index entries. Each gets its one-field array before its name is set.
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            ' The table name contains a space, so SQL that names it must delimit it, as in [Object
            ' Documents].
            tempComp.Name = "Object Documents"
            tempComp.Fields(0).Name = "Description"
            tempComp.Fields(0).Type = adWChar
            ' Description, DocName, DocPath and VerNr all use length 255, the widest text length
            ' among these layouts.
            tempComp.Fields(0).Len = 255
            tempComp.Fields(1).Name = "DocDate"
            tempComp.Fields(1).Type = adDate
            tempComp.Fields(2).Name = "DocName"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 255
            tempComp.Fields(3).Name = "DocNr"
            tempComp.Fields(3).Type = adInteger
            ' DocNr is the auto-increment key even though it is the fourth column. Columns here
            ' are ordered by name.
            tempComp.Fields(3).AuotoInc = True
            tempComp.Fields(4).Name = "DocPath"
            tempComp.Fields(4).Type = adWChar
            tempComp.Fields(4).Len = 255
            ' ObjNr is a plain integer with no AuotoInc, so the caller fills it. Indexes(1) below
            ' covers it on its own.
            tempComp.Fields(5).Name = "ObjNr"
            tempComp.Fields(5).Type = adInteger
            tempComp.Fields(6).Name = "Remarks"
            ' Remarks is long text like Objdescription, so no Len is set.
            tempComp.Fields(6).Type = adLongVarWChar
            ' VerNr is stored as text of length 255, not as a number.
            tempComp.Fields(7).Name = "VerNr"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 255

            ' The primary key sits on DocNr, which is Fields(3), not on the first column.
            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "DocNr"
            tempComp.Indexes(0).PrimaryKey = True
            ' PrimaryKey is not set for this index on ObjNr.
            tempComp.Indexes(1).Name = "ObjNrKey"
            tempComp.Indexes(1).Fields(0).Name = "ObjNr"

            ' This layout leaves BitDefault untouched, so it still holds whatever names an earlier
            ' layout put there. SetDefault is False here.
            tempComp.SetDefault = False


        Catch ex As Exception

        End Try
    End Sub




    ''' <summary>
    ''' Fills tempComp with the MLA007 layout: four integer columns, Nr auto-incremented, and an
    ''' empty index list.
    ''' </summary>
    Private Sub MakeMLA007()
        Try
            ' Upper bound 3 gives four columns, Fields(0) to Fields(3). Indexes(-1) below yields a
            ' zero-length array, so loops over Indexes run no times for this table.
            ReDim tempComp.Fields(3)
            ' No index, as in ctObject: the index left by the previous layout names columns this
            ' table lacks.
            ReDim tempComp.Indexes(-1)
            tempComp.Name = "MLA007"
            'Add Fields
            tempComp.Fields(0).Name = "Adrgroup"                 'Adresse
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(1).Name = "Adrnum"                 'Adresse
            tempComp.Fields(1).Type = adInteger
            tempComp.Fields(2).Name = "Nr"                 'Ordrenummer
            tempComp.Fields(2).Type = adInteger
            ' Nr is auto-incremented even though it is the third column.
            tempComp.Fields(2).AuotoInc = True                 'AutoIncrement
            tempComp.Fields(3).Name = "Objnum"
            tempComp.Fields(3).Type = adInteger

            ' SetDefault is False and BitDefault is not resized here, as in the other layouts
            ' without check columns.
            tempComp.SetDefault = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ProjectInfo layout: five check columns with bit defaults, ten comments, ten dates and the
    ''' Ordnum key.
    ''' </summary>
    Private Sub MakeProjectInfo()
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(30)
            ' Upper bound 1 gives two index entries. Fields(30) above gives 31 columns, Fields(0)
            ' to Fields(30).
            ReDim tempComp.Indexes(1)
            ReDim tempComp.Indexes(0).Fields(0)
            ReDim tempComp.Indexes(1).Fields(0)

            ' None of the 31 ProjectInfo columns is auto-incremented.
            tempComp.Name = "ProjectInfo"
            tempComp.Fields(0).Name = "Check1"
            tempComp.Fields(0).Type = adBoolean
            ' Upper bound 0 with Preserve trims BitDefault to one slot. After Check5 is added, a
            ' 20-entry array left by MLOBJ01 therefore leaves no stale names past index 4.
            ReDim Preserve tempComp.BitDefault(0)
            tempComp.BitDefault(0) = "Check1"
            tempComp.Fields(1).Name = "Check2"
            tempComp.Fields(1).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(1)
            tempComp.BitDefault(1) = "Check2"
            tempComp.Fields(2).Name = "Check3"
            tempComp.Fields(2).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(2)
            tempComp.BitDefault(2) = "Check3"
            tempComp.Fields(3).Name = "Check4"
            tempComp.Fields(3).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(3)
            tempComp.BitDefault(3) = "Check4"
            tempComp.Fields(4).Name = "Check5"
            tempComp.Fields(4).Type = adBoolean
            ReDim Preserve tempComp.BitDefault(4)
            ' After Check5, BitDefault has upper bound 4 and holds five names. Each BitDefault(k)
            ' names Fields(k), since the check columns here start at Fields(0), unlike the
            ' one-step offset in MLOBJ01.
            tempComp.BitDefault(4) = "Check5"
            ' Ten comment columns take Fields(5) to Fields(14) in text order, so Comment10 is
            ' Fields(6), right after Comment1.
            tempComp.Fields(5).Name = "Comment1"
            tempComp.Fields(5).Type = adWChar
            tempComp.Fields(5).Len = 50
            tempComp.Fields(6).Name = "Comment10"
            tempComp.Fields(6).Type = adWChar
            tempComp.Fields(6).Len = 50
            tempComp.Fields(7).Name = "Comment2"
            tempComp.Fields(7).Type = adWChar
            tempComp.Fields(7).Len = 50
            tempComp.Fields(8).Name = "Comment3"
            tempComp.Fields(8).Type = adWChar
            tempComp.Fields(8).Len = 50
            tempComp.Fields(9).Name = "Comment4"
            tempComp.Fields(9).Type = adWChar
            tempComp.Fields(9).Len = 50
            tempComp.Fields(10).Name = "Comment5"
            tempComp.Fields(10).Type = adWChar
            tempComp.Fields(10).Len = 50
            tempComp.Fields(11).Name = "Comment6"
            tempComp.Fields(11).Type = adWChar
            tempComp.Fields(11).Len = 50
            tempComp.Fields(12).Name = "Comment7"
            tempComp.Fields(12).Type = adWChar
            tempComp.Fields(12).Len = 50
            tempComp.Fields(13).Name = "Comment8"
            tempComp.Fields(13).Type = adWChar
            tempComp.Fields(13).Len = 50
            tempComp.Fields(14).Name = "Comment9"
            tempComp.Fields(14).Type = adWChar
            tempComp.Fields(14).Len = 50
            ' Date1 to Date10 take Fields(15) to Fields(24), with Date10 at Fields(16).
            tempComp.Fields(15).Name = "Date1"
            tempComp.Fields(15).Type = adDate
            tempComp.Fields(16).Name = "Date10"
            tempComp.Fields(16).Type = adDate
            tempComp.Fields(17).Name = "Date2"
            tempComp.Fields(17).Type = adDate
            tempComp.Fields(18).Name = "Date3"
            tempComp.Fields(18).Type = adDate
            tempComp.Fields(19).Name = "Date4"
            tempComp.Fields(19).Type = adDate
            tempComp.Fields(20).Name = "Date5"
            tempComp.Fields(20).Type = adDate
            tempComp.Fields(21).Name = "Date6"
            tempComp.Fields(21).Type = adDate
            tempComp.Fields(22).Name = "Date7"
            tempComp.Fields(22).Type = adDate
            tempComp.Fields(23).Name = "Date8"
            tempComp.Fields(23).Type = adDate
            tempComp.Fields(24).Name = "Date9"
            tempComp.Fields(24).Type = adDate
            ' Ordnum is not auto-incremented, so the caller supplies it. As the primary key it
            ' allows one row per Ordnum, and a duplicate is rejected.
            tempComp.Fields(25).Name = "Ordnum"
            tempComp.Fields(25).Type = adInteger
            ' Status and Origin are plain integers with no index in this layout.
            tempComp.Fields(26).Name = "Status"
            tempComp.Fields(26).Type = adInteger
            tempComp.Fields(27).Name = "PDF"
            tempComp.Fields(27).Type = adWChar
            ' PDF and LinkPDF have length 250, not the 255 used for the document path columns.
            tempComp.Fields(27).Len = 250
            tempComp.Fields(28).Name = "LinkPDF"
            tempComp.Fields(28).Type = adWChar
            tempComp.Fields(28).Len = 250
            ' Memo is long text, so it has no Len.
            tempComp.Fields(29).Name = "Memo"
            tempComp.Fields(29).Type = adLongVarWChar
            tempComp.Fields(30).Name = "Origin"
            tempComp.Fields(30).Type = adInteger

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Ordnum"
            ' Only Indexes(0) sets PrimaryKey. Indexes(1) leaves the flag unset.
            tempComp.Indexes(0).PrimaryKey = True
            ' This is a second index, named Ordnum, on the same column the primary key already
            ' covers.
            tempComp.Indexes(1).Name = "Ordnum"
            tempComp.Indexes(1).Fields(0).Name = "Ordnum"

            ' True here, with BitDefault holding the five Check names filled above.
            tempComp.SetDefault = True


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ProjectInfoUpdate layout: one column, User, which is also its primary key.
    ''' </summary>
    Private Sub MakeProjectInfoUpdate()
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(0)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "ProjectInfoUpdate"
            ' User is text of length 50. The table has no auto-increment column, so each row's
            ' User value is supplied by the caller.
            tempComp.Fields(0).Name = "User"
            tempComp.Fields(0).Type = adWChar
            tempComp.Fields(0).Len = 50

            tempComp.Indexes(0).Name = "PrimaryKey"
            ' As the only key column, User allows at most one row per user name.
            tempComp.Indexes(0).Fields(0).Name = "User"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.SetDefault = False


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ProjectInfoDocument layout: auto-increment key Nr and a ProjectInfoNr column.
    ''' </summary>
    Private Sub MakeProjectInfoDocument()
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(4)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "ProjectInfoDocument"
            tempComp.Fields(0).Name = "Nr"
            tempComp.Fields(0).Type = adInteger
            ' Nr is both the auto-increment column and the primary key.
            tempComp.Fields(0).AuotoInc = True
            tempComp.Fields(1).Name = "DocDate"
            tempComp.Fields(1).Type = adDate
            ' DocPath and DocName use length 255, as in Object Documents.
            tempComp.Fields(2).Name = "DocPath"
            tempComp.Fields(2).Type = adWChar
            tempComp.Fields(2).Len = 255
            tempComp.Fields(3).Name = "DocName"
            tempComp.Fields(3).Type = adWChar
            tempComp.Fields(3).Len = 255
            ' ProjectInfoNr gets no index in this layout.
            tempComp.Fields(4).Name = "ProjectInfoNr"
            tempComp.Fields(4).Type = adInteger

            tempComp.Indexes(0).Name = "PrimaryKey"
            tempComp.Indexes(0).Fields(0).Name = "Nr"
            tempComp.Indexes(0).PrimaryKey = True

            tempComp.SetDefault = False


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills tempComp with the MLObjects layout: three integer columns, none auto-incremented.
    ''' </summary>
    Private Sub MakeMLObjects()
        Try
            'Add
            'Add Fields
            ReDim tempComp.Fields(2)
            ReDim tempComp.Indexes(0)
            ReDim tempComp.Indexes(0).Fields(0)

            tempComp.Name = "MLObjects"
            ' Ordernr, Ordkey and Objnr are all plain integers. With no AuotoInc set, every value
            ' comes from the caller.
            tempComp.Fields(0).Name = "Ordernr"
            tempComp.Fields(0).Type = adInteger
            tempComp.Fields(1).Name = "Ordkey"
            tempComp.Fields(1).Type = adInteger
            tempComp.Fields(2).Name = "Objnr"
            tempComp.Fields(2).Type = adInteger

        Catch ex As Exception

        End Try
    End Sub
End Class
