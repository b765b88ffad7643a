' Builds table definitions for the partial class ctCRM. Each Make routine fills one definition
' structure with a table name, an ordered list of columns (name, data type, and a character length
' for fixed-width text), a list of named indexes with their key columns and primary-key flag, and
' a SetDefault flag. The routines share no state with each other and can run in any order. Each
' one first sizes its arrays with ReDim, which also wipes any earlier content, so calling it again
' rebuilds that definition from scratch. Every routine runs under On Error Resume Next, so any
' assignment that fails is skipped without notice.
Imports melraNo.innGlobal
Imports fenmeTia.innFunctions
Imports fennoNex.innDataAccess
Imports quanoNex.innStandard

Partial Public Class ctCRM

    'Constant variables

    'Creating the MLATemp definition
    Private Sub MakeMLATemp()

        ' With On Error Resume Next, writing to an element past its bound (for example Fields(79)
        ' after ReDim Fields(78)) does not stop the routine. That column simply never appears in
        ' the definition, so a new column also needs a higher ReDim bound.
        On Error Resume Next

        ' ReDim bounds are inclusive upper indexes. Fields(78) yields 79 columns numbered 0 to 78,
        ' and Indexes(5) yields six indexes. Because there is no Preserve, anything left from an
        ' earlier call is discarded.
        ReDim MLATemp.Fields(78)
        ReDim MLATemp.Indexes(5)
        ' An index's Fields array can only be sized once Indexes exists, so these lines must
        ' follow the ReDim of Indexes. A bound of 0 gives each of the six MLATemp indexes exactly
        ' one key column.
        ReDim MLATemp.Indexes(0).Fields(0)
        ReDim MLATemp.Indexes(1).Fields(0)
        ReDim MLATemp.Indexes(2).Fields(0)
        ReDim MLATemp.Indexes(3).Fields(0)
        ReDim MLATemp.Indexes(4).Fields(0)
        ReDim MLATemp.Indexes(5).Fields(0)

        MLATemp.Name = "MLATemp"

        ' Columns are set as name/type pairs, and Len is assigned only to the adWChar fixed-width
        ' text columns, counted in characters; Adrname, for instance, holds up to 50. Integer,
        ' date, boolean and long-text columns get no length.
        MLATemp.Fields(0).Name = "Adrnum"
        MLATemp.Fields(0).Type = adInteger
        MLATemp.Fields(1).Name = "Adrtitle"
        MLATemp.Fields(1).Type = adWChar
        MLATemp.Fields(1).Len = 30
        MLATemp.Fields(2).Name = "Adrshon"
        MLATemp.Fields(2).Type = adWChar
        MLATemp.Fields(2).Len = 10
        MLATemp.Fields(3).Name = "Adrname"
        MLATemp.Fields(3).Type = adWChar
        MLATemp.Fields(3).Len = 50
        MLATemp.Fields(4).Name = "Adraddr1"
        MLATemp.Fields(4).Type = adWChar
        MLATemp.Fields(4).Len = 30
        MLATemp.Fields(5).Name = "Adraddr2"
        MLATemp.Fields(5).Type = adWChar
        MLATemp.Fields(5).Len = 30
        MLATemp.Fields(6).Name = "Adraddr3"
        MLATemp.Fields(6).Type = adWChar
        MLATemp.Fields(6).Len = 30
        MLATemp.Fields(7).Name = "Adraddr4"
        MLATemp.Fields(7).Type = adWChar
        MLATemp.Fields(7).Len = 30
        MLATemp.Fields(8).Name = "Adrzipc"
        MLATemp.Fields(8).Type = adWChar
        MLATemp.Fields(8).Len = 10
        MLATemp.Fields(9).Name = "Adrplace"
        MLATemp.Fields(9).Type = adWChar
        MLATemp.Fields(9).Len = 30
        MLATemp.Fields(10).Name = "Adrcount"
        MLATemp.Fields(10).Type = adWChar
        MLATemp.Fields(10).Len = 3
        MLATemp.Fields(11).Name = "Adrphone"
        MLATemp.Fields(11).Type = adWChar
        MLATemp.Fields(11).Len = 20
        MLATemp.Fields(12).Name = "AdrFax"
        MLATemp.Fields(12).Type = adWChar
        MLATemp.Fields(12).Len = 20
        MLATemp.Fields(13).Name = "Adrtelex"
        MLATemp.Fields(13).Type = adWChar
        MLATemp.Fields(13).Len = 20
        MLATemp.Fields(14).Name = "Adremail"
        MLATemp.Fields(14).Type = adWChar
        MLATemp.Fields(14).Len = 100
        MLATemp.Fields(15).Name = "Adrwebsite"
        MLATemp.Fields(15).Type = adWChar
        MLATemp.Fields(15).Len = 100
        MLATemp.Fields(16).Name = "Adrcellu"
        MLATemp.Fields(16).Type = adWChar
        MLATemp.Fields(16).Len = 20
        MLATemp.Fields(17).Name = "Adrpager"
        MLATemp.Fields(17).Type = adWChar
        MLATemp.Fields(17).Len = 20
        MLATemp.Fields(18).Name = "Adrlang"
        MLATemp.Fields(18).Type = adWChar
        MLATemp.Fields(18).Len = 1
        ' Adrmemo and Adrgraphics (index 30) use the long text type adLongVarWChar, so no Len is
        ' set and this definition puts no width limit on them.
        MLATemp.Fields(19).Name = "Adrmemo"
        MLATemp.Fields(19).Type = adLongVarWChar
        ' The ten Adrcomm columns at indexes 20 to 29 share a 30-character width. Inserting a
        ' column anywhere in this run shifts every later index, and the ReDim bound must rise with
        ' it.
        MLATemp.Fields(20).Name = "Adrcomm1"
        MLATemp.Fields(20).Type = adWChar
        MLATemp.Fields(20).Len = 30
        MLATemp.Fields(21).Name = "Adrcomm2"
        MLATemp.Fields(21).Type = adWChar
        MLATemp.Fields(21).Len = 30
        MLATemp.Fields(22).Name = "Adrcomm3"
        MLATemp.Fields(22).Type = adWChar
        MLATemp.Fields(22).Len = 30
        MLATemp.Fields(23).Name = "Adrcomm4"
        MLATemp.Fields(23).Type = adWChar
        MLATemp.Fields(23).Len = 30
        MLATemp.Fields(24).Name = "Adrcomm5"
        MLATemp.Fields(24).Type = adWChar
        MLATemp.Fields(24).Len = 30
        MLATemp.Fields(25).Name = "Adrcomm6"
        MLATemp.Fields(25).Type = adWChar
        MLATemp.Fields(25).Len = 30
        MLATemp.Fields(26).Name = "Adrcomm7"
        MLATemp.Fields(26).Type = adWChar
        MLATemp.Fields(26).Len = 30
        MLATemp.Fields(27).Name = "Adrcomm8"
        MLATemp.Fields(27).Type = adWChar
        MLATemp.Fields(27).Len = 30
        MLATemp.Fields(28).Name = "Adrcomm9"
        MLATemp.Fields(28).Type = adWChar
        MLATemp.Fields(28).Len = 30
        MLATemp.Fields(29).Name = "Adrcomm10"
        MLATemp.Fields(29).Type = adWChar
        MLATemp.Fields(29).Len = 30
        MLATemp.Fields(30).Name = "Adrgraphics"
        MLATemp.Fields(30).Type = adLongVarWChar
        MLATemp.Fields(31).Name = "Adrnum2"
        MLATemp.Fields(31).Type = adWChar
        MLATemp.Fields(31).Len = 20
        MLATemp.Fields(32).Name = "Adrarea"
        MLATemp.Fields(32).Type = adWChar
        MLATemp.Fields(32).Len = 20
        MLATemp.Fields(33).Name = "Adrlettg"
        MLATemp.Fields(33).Type = adWChar
        MLATemp.Fields(33).Len = 50
        ' The columns come in blocks whose index is the suffix plus a fixed offset. Adrdate1 to
        ' Adrdate16 are dates at 34 to 49 (Adrdate1 = 33 + 1). Adrnumfield1 to 8 are integers at
        ' 50 to 57 (49 + 1). Adrcheck1 to 10 are booleans at 58 to 67 (57 + 1).
        MLATemp.Fields(34).Name = "Adrdate1"
        MLATemp.Fields(34).Type = adDate
        MLATemp.Fields(35).Name = "Adrdate2"
        MLATemp.Fields(35).Type = adDate
        MLATemp.Fields(36).Name = "Adrdate3"
        MLATemp.Fields(36).Type = adDate
        MLATemp.Fields(37).Name = "Adrdate4"
        MLATemp.Fields(37).Type = adDate
        MLATemp.Fields(38).Name = "Adrdate5"
        MLATemp.Fields(38).Type = adDate
        MLATemp.Fields(39).Name = "Adrdate6"
        MLATemp.Fields(39).Type = adDate
        MLATemp.Fields(40).Name = "Adrdate7"
        MLATemp.Fields(40).Type = adDate
        MLATemp.Fields(41).Name = "Adrdate8"
        MLATemp.Fields(41).Type = adDate
        MLATemp.Fields(42).Name = "Adrdate9"
        MLATemp.Fields(42).Type = adDate
        MLATemp.Fields(43).Name = "Adrdate10"
        MLATemp.Fields(43).Type = adDate
        MLATemp.Fields(44).Name = "Adrdate11"
        MLATemp.Fields(44).Type = adDate
        MLATemp.Fields(45).Name = "Adrdate12"
        MLATemp.Fields(45).Type = adDate
        MLATemp.Fields(46).Name = "Adrdate13"
        MLATemp.Fields(46).Type = adDate
        MLATemp.Fields(47).Name = "Adrdate14"
        MLATemp.Fields(47).Type = adDate
        MLATemp.Fields(48).Name = "Adrdate15"
        MLATemp.Fields(48).Type = adDate
        MLATemp.Fields(49).Name = "Adrdate16"
        MLATemp.Fields(49).Type = adDate
        MLATemp.Fields(50).Name = "Adrnumfield1"
        MLATemp.Fields(50).Type = adInteger
        MLATemp.Fields(51).Name = "Adrnumfield2"
        MLATemp.Fields(51).Type = adInteger
        MLATemp.Fields(52).Name = "Adrnumfield3"
        MLATemp.Fields(52).Type = adInteger
        MLATemp.Fields(53).Name = "Adrnumfield4"
        MLATemp.Fields(53).Type = adInteger
        MLATemp.Fields(54).Name = "Adrnumfield5"
        MLATemp.Fields(54).Type = adInteger
        MLATemp.Fields(55).Name = "Adrnumfield6"
        MLATemp.Fields(55).Type = adInteger
        MLATemp.Fields(56).Name = "Adrnumfield7"
        MLATemp.Fields(56).Type = adInteger
        MLATemp.Fields(57).Name = "Adrnumfield8"
        MLATemp.Fields(57).Type = adInteger
        MLATemp.Fields(58).Name = "Adrcheck1"
        MLATemp.Fields(58).Type = adBoolean
        MLATemp.Fields(59).Name = "Adrcheck2"
        MLATemp.Fields(59).Type = adBoolean
        MLATemp.Fields(60).Name = "Adrcheck3"
        MLATemp.Fields(60).Type = adBoolean
        MLATemp.Fields(61).Name = "Adrcheck4"
        MLATemp.Fields(61).Type = adBoolean
        MLATemp.Fields(62).Name = "Adrcheck5"
        MLATemp.Fields(62).Type = adBoolean
        MLATemp.Fields(63).Name = "Adrcheck6"
        MLATemp.Fields(63).Type = adBoolean
        MLATemp.Fields(64).Name = "Adrcheck7"
        MLATemp.Fields(64).Type = adBoolean
        MLATemp.Fields(65).Name = "Adrcheck8"
        MLATemp.Fields(65).Type = adBoolean
        MLATemp.Fields(66).Name = "Adrcheck9"
        MLATemp.Fields(66).Type = adBoolean
        MLATemp.Fields(67).Name = "Adrcheck10"
        MLATemp.Fields(67).Type = adBoolean
        ' Adrpagecall and Adrpagecall2 are the only adSmallInt columns in MLATemp; the other
        ' whole-number columns use adInteger.
        MLATemp.Fields(68).Name = "Adrpagecall"
        MLATemp.Fields(68).Type = adSmallInt
        MLATemp.Fields(69).Name = "Adrpagecall2"
        MLATemp.Fields(69).Type = adSmallInt
        ' The four audit columns, Date Entered, Entered By, Date Updated and Updated By, recur
        ' with the same types and 10-character user widths in FilterDef, SortDef and MLA005. Their
        ' names contain spaces and must be referenced exactly as spelled.
        MLATemp.Fields(70).Name = "Date Entered"
        MLATemp.Fields(70).Type = adDate
        MLATemp.Fields(71).Name = "Entered By"
        MLATemp.Fields(71).Type = adWChar
        MLATemp.Fields(71).Len = 10
        MLATemp.Fields(72).Name = "Date Updated"
        MLATemp.Fields(72).Type = adDate
        MLATemp.Fields(73).Name = "Updated By"
        MLATemp.Fields(73).Type = adWChar
        MLATemp.Fields(73).Len = 10
        ' EntryID is the widest fixed-text column in MLATemp at 250 characters. Financial,
        ' Qualification and Diseases close the list as integers at 76 to 78, so the last index
        ' matches the ReDim bound of 78.
        MLATemp.Fields(74).Name = "EntryID"
        MLATemp.Fields(74).Type = adWChar
        MLATemp.Fields(74).Len = 250
        MLATemp.Fields(75).Name = "Bonus"
        MLATemp.Fields(75).Type = adWChar
        MLATemp.Fields(75).Len = 100
        MLATemp.Fields(76).Name = "Financial"
        MLATemp.Fields(76).Type = adInteger
        MLATemp.Fields(77).Name = "Qualification"
        MLATemp.Fields(77).Type = adInteger
        MLATemp.Fields(78).Name = "Diseases"
        MLATemp.Fields(78).Type = adInteger

        ' All six MLATemp indexes cover one column each and have PrimaryKey False, so this
        ' definition declares no primary key at all. Adrnum, Adrshon, Adrzipc, Adrplace, Adrname
        ' and Adrnum2 each get their own index.
        MLATemp.Indexes(0).Name = "AdrnumKey"
        MLATemp.Indexes(0).Fields(0).Name = "Adrnum"
        MLATemp.Indexes(0).PrimaryKey = False
        MLATemp.Indexes(1).Name = "AdrshonKey"
        MLATemp.Indexes(1).Fields(0).Name = "Adrshon"
        MLATemp.Indexes(1).PrimaryKey = False
        MLATemp.Indexes(2).Name = "AdrzipcKey"
        MLATemp.Indexes(2).Fields(0).Name = "Adrzipc"
        MLATemp.Indexes(2).PrimaryKey = False
        MLATemp.Indexes(3).Name = "AdrplaceKey"
        MLATemp.Indexes(3).Fields(0).Name = "Adrplace"
        MLATemp.Indexes(3).PrimaryKey = False
        MLATemp.Indexes(4).Name = "AdrnameKey"
        MLATemp.Indexes(4).Fields(0).Name = "Adrname"
        MLATemp.Indexes(4).PrimaryKey = False
        MLATemp.Indexes(5).Name = "Adrnum2Key"
        MLATemp.Indexes(5).Fields(0).Name = "Adrnum2"
        MLATemp.Indexes(5).PrimaryKey = False
        ' SetDefault is assigned False as the last step of every routine in this file.
        MLATemp.SetDefault = False

    End Sub
    
    'The Addressfilter definition
    Private Sub MakeFilterDef()

        ' Same pattern as MakeMLATemp, on a smaller scale: 12 columns (bounds 0 to 11) and three
        ' single-column indexes.
        On Error Resume Next

        ReDim FilterDef.Fields(11)
        ReDim FilterDef.Indexes(2)
        ReDim FilterDef.Indexes(0).Fields(0)
        ReDim FilterDef.Indexes(1).Fields(0)
        ReDim FilterDef.Indexes(2).Fields(0)

        FilterDef.Name = "FilterDef"

        ' FLTNum is the column behind the primary-key index, while the 2-character FLTCode and
        ' 50-character FLTName get secondary indexes. FLTFields, FLTOperators and FLTParameters
        ' are long text, with no width set.
        FilterDef.Fields(0).Name = "FLTNum"
        FilterDef.Fields(0).Type = adInteger
        FilterDef.Fields(1).Name = "FLTCode"
        FilterDef.Fields(1).Type = adWChar
        FilterDef.Fields(1).Len = 2
        FilterDef.Fields(2).Name = "FLTName"
        FilterDef.Fields(2).Type = adWChar
        FilterDef.Fields(2).Len = 50
        FilterDef.Fields(3).Name = "FLTFields"
        FilterDef.Fields(3).Type = adLongVarWChar
        FilterDef.Fields(4).Name = "FLTOperators"
        FilterDef.Fields(4).Type = adLongVarWChar
        FilterDef.Fields(5).Name = "FLTParameters"
        FilterDef.Fields(5).Type = adLongVarWChar
        FilterDef.Fields(6).Name = "FLTSortNum"
        FilterDef.Fields(6).Type = adInteger
        FilterDef.Fields(7).Name = "Date Entered"
        FilterDef.Fields(7).Type = adDate
        FilterDef.Fields(8).Name = "Entered By"
        FilterDef.Fields(8).Type = adWChar
        FilterDef.Fields(8).Len = 10
        FilterDef.Fields(9).Name = "Date Updated"
        FilterDef.Fields(9).Type = adDate
        FilterDef.Fields(10).Name = "Updated By"
        FilterDef.Fields(10).Type = adWChar
        FilterDef.Fields(10).Len = 10
        ' FLTTable comes after the audit block, at index 11, which is why the Fields bound is 11
        ' rather than 10.
        FilterDef.Fields(11).Name = "FLTTable"
        FilterDef.Fields(11).Type = adLongVarWChar

        ' Only FLTNumKey has PrimaryKey True; the code and name indexes are secondary.
        FilterDef.Indexes(0).Name = "FLTNumKey"
        FilterDef.Indexes(0).Fields(0).Name = "FLTNum"
        FilterDef.Indexes(0).PrimaryKey = True
        FilterDef.Indexes(1).Name = "FLTCodeKey"
        FilterDef.Indexes(1).Fields(0).Name = "FLTCode"
        FilterDef.Indexes(1).PrimaryKey = False
        FilterDef.Indexes(2).Name = "FLTNameKey"
        FilterDef.Indexes(2).Fields(0).Name = "FLTName"
        FilterDef.Indexes(2).PrimaryKey = False

        FilterDef.SetDefault = False

    End Sub
    
    'The Addresssort definition
    Private Sub MakeSortDef()

        ' SortDef follows FilterDef's layout: a numeric key, a 2-character code, a 50-character
        ' name, then long-text columns. It has 10 columns (bounds 0 to 9), ends with the audit
        ' block and has no trailing table column.
        On Error Resume Next

        ReDim SortDef.Fields(9)
        ReDim SortDef.Indexes(2)
        ReDim SortDef.Indexes(0).Fields(0)
        ReDim SortDef.Indexes(1).Fields(0)
        ReDim SortDef.Indexes(2).Fields(0)

        SortDef.Name = "SortDef"

        SortDef.Fields(0).Name = "SRTNum"
        SortDef.Fields(0).Type = adInteger
        SortDef.Fields(1).Name = "SRTCode"
        SortDef.Fields(1).Type = adWChar
        SortDef.Fields(1).Len = 2
        SortDef.Fields(2).Name = "SRTName"
        SortDef.Fields(2).Type = adWChar
        SortDef.Fields(2).Len = 50
        SortDef.Fields(3).Name = "SRTFields"
        SortDef.Fields(3).Type = adLongVarWChar
        SortDef.Fields(4).Name = "SRTOrder"
        SortDef.Fields(4).Type = adLongVarWChar
        SortDef.Fields(5).Name = "SRTDefinedSQL"
        SortDef.Fields(5).Type = adLongVarWChar
        SortDef.Fields(6).Name = "Date Entered"
        SortDef.Fields(6).Type = adDate
        SortDef.Fields(7).Name = "Entered By"
        SortDef.Fields(7).Type = adWChar
        SortDef.Fields(7).Len = 10
        SortDef.Fields(8).Name = "Date Updated"
        SortDef.Fields(8).Type = adDate
        SortDef.Fields(9).Name = "Updated By"
        SortDef.Fields(9).Type = adWChar
        SortDef.Fields(9).Len = 10

        ' The index layout matches FilterDef: the number column is the primary key, and the code
        ' and name columns have secondary indexes.
        SortDef.Indexes(0).Name = "SRTNumKey"
        SortDef.Indexes(0).Fields(0).Name = "SRTNum"
        SortDef.Indexes(0).PrimaryKey = True
        SortDef.Indexes(1).Name = "SRTCodeKey"
        SortDef.Indexes(1).Fields(0).Name = "SRTCode"
        SortDef.Indexes(1).PrimaryKey = False
        SortDef.Indexes(2).Name = "SRTNameKey"
        SortDef.Indexes(2).Fields(0).Name = "SRTName"
        SortDef.Indexes(2).PrimaryKey = False

        SortDef.SetDefault = False

    End Sub
    
    'Defining the mlb002 table
    Private Sub MakeMLB002()

        On Error Resume Next

        ' MLB002 has three columns and two single-column indexes. UserNr is the primary key, and
        ' UserName (20 characters) has a secondary index.
        ReDim MLB002.Fields(2)
        ReDim MLB002.Indexes(1)
        ReDim MLB002.Indexes(0).Fields(0)
        ReDim MLB002.Indexes(1).Fields(0)

        MLB002.Name = "MLB002"

        MLB002.Fields(0).Name = "UserNr"
        MLB002.Fields(0).Type = adInteger
        MLB002.Fields(1).Name = "UserName"
        MLB002.Fields(1).Type = adWChar
        MLB002.Fields(1).Len = 20
        MLB002.Fields(2).Name = "UserPaswr"
        MLB002.Fields(2).Type = adWChar
        MLB002.Fields(2).Len = 10

        MLB002.Indexes(0).Name = "UserNrKey"
        MLB002.Indexes(0).Fields(0).Name = "UserNr"
        MLB002.Indexes(0).PrimaryKey = True
        MLB002.Indexes(1).Name = "UserNameKey"
        MLB002.Indexes(1).Fields(0).Name = "UserName"
        MLB002.Indexes(1).PrimaryKey = False

        MLB002.SetDefault = False

    End Sub
    
    'Defining the MLB003 table
    Private Sub MakeMLB003()

        On Error Resume Next

        ' For MLB003, Indexes(0).Fields(1) gives the primary key two column slots while UserPNrKey
        ' keeps one. A key column written to Fields(2) would be dropped silently under On Error
        ' Resume Next.
        ReDim MLB003.Fields(2)
        ReDim MLB003.Indexes(1)
        ReDim MLB003.Indexes(0).Fields(1)
        ReDim MLB003.Indexes(1).Fields(0)

        MLB003.Name = "MLB003"

        MLB003.Fields(0).Name = "UserPNr"
        MLB003.Fields(0).Type = adInteger
        MLB003.Fields(1).Name = "UserPModNr"
        MLB003.Fields(1).Type = adSmallInt

        MLB003.Fields(2).Name = "UserPAccess"
        MLB003.Fields(2).Type = adSmallInt
        ' The composite primary key lists UserPModNr first, then UserPNr, so one row is allowed
        ' per pair. For example, user 5 may have rows for modules 1 and 2, but a second (1, 5) row
        ' repeats the key. UserPNrKey indexes UserPNr on its own, since it is not the leading key
        ' column.
        MLB003.Indexes(0).Name = "PrimaryKey"
        MLB003.Indexes(0).Fields(0).Name = "UserPModNr"
        MLB003.Indexes(0).Fields(1).Name = "UserPNr"
        MLB003.Indexes(0).PrimaryKey = True
        MLB003.Indexes(1).Name = "UserPNrKey"
        MLB003.Indexes(1).Fields(0).Name = "UserPNr"
        MLB003.Indexes(1).PrimaryKey = False

        MLB003.SetDefault = False

    End Sub
    
    'Defining the addressdocuments table
    Private Sub MakeDocuments()

        On Error Resume Next

        ' AddressDocuments has eight columns (bounds 0 to 7) and two single-column indexes.
        ReDim AddressDocuments.Fields(7)
        ReDim AddressDocuments.Indexes(1)
        ReDim AddressDocuments.Indexes(0).Fields(0)
        ReDim AddressDocuments.Indexes(1).Fields(0)

        ' The stored table name contains a space and differs from the variable name
        ' AddressDocuments. Anything that locates this table by name must use "Address Documents".
        AddressDocuments.Name = "Address Documents"

        AddressDocuments.Fields(0).Name = "DocNr"
        AddressDocuments.Fields(0).Type = adInteger
        AddressDocuments.Fields(1).Name = "AdrsNr"
        AddressDocuments.Fields(1).Type = adInteger
        ' VerNr is declared as 255-character text, not a number. DocName and DocPath share the
        ' same 255-character width.
        AddressDocuments.Fields(2).Name = "VerNr"
        AddressDocuments.Fields(2).Type = adWChar
        AddressDocuments.Fields(2).Len = 255
        AddressDocuments.Fields(3).Name = "Description"
        AddressDocuments.Fields(3).Type = adWChar
        AddressDocuments.Fields(3).Len = 255
        AddressDocuments.Fields(4).Name = "Remarks"
        AddressDocuments.Fields(4).Type = adLongVarWChar
        AddressDocuments.Fields(5).Name = "DocName"
        AddressDocuments.Fields(5).Type = adWChar
        AddressDocuments.Fields(5).Len = 255
        AddressDocuments.Fields(6).Name = "DocPath"
        AddressDocuments.Fields(6).Type = adWChar
        AddressDocuments.Fields(6).Len = 255
        AddressDocuments.Fields(7).Name = "DocDate"
        AddressDocuments.Fields(7).Type = adDate

        ' DocNr alone is the primary key. AdrsNr has a non-primary index, so many document rows
        ' may carry the same AdrsNr value.
        AddressDocuments.Indexes(0).Name = "PrimaryKey"
        AddressDocuments.Indexes(0).Fields(0).Name = "DocNr"
        AddressDocuments.Indexes(0).PrimaryKey = True

        AddressDocuments.Indexes(1).Name = "AdrsNrKey"
        AddressDocuments.Indexes(1).Fields(0).Name = "AdrsNr"
        AddressDocuments.Indexes(1).PrimaryKey = False

        AddressDocuments.SetDefault = False

    End Sub

    'Defining the defaults table
    Private Sub MakeDefaults()

        On Error Resume Next

        ' Defaults has 11 columns (bounds 0 to 10). Indexes(1).Fields(2) sizes ModuleTableKey to
        ' three key columns, while the primary key keeps one.
        ReDim Defaults.Fields(10)
        ReDim Defaults.Indexes(1)
        ReDim Defaults.Indexes(0).Fields(0)
        ReDim Defaults.Indexes(1).Fields(2)

        Defaults.Name = "Defaults"

        Defaults.Fields(0).Name = "Nr"
        Defaults.Fields(0).Type = adInteger
        Defaults.Fields(1).Name = "Module"
        Defaults.Fields(1).Type = adSmallInt
        Defaults.Fields(2).Name = "Table"
        Defaults.Fields(2).Type = adWChar
        Defaults.Fields(2).Len = 100
        Defaults.Fields(3).Name = "Field"
        Defaults.Fields(3).Type = adWChar
        Defaults.Fields(3).Len = 100
        Defaults.Fields(4).Name = "Type"
        Defaults.Fields(4).Type = adSmallInt
        ' A value is held across three columns of different types: Text Value (250 characters),
        ' Numeric Value (adDouble, the only double column in this file) and Boolean Value. Type,
        ' Length, Required and Valid sit alongside them.
        Defaults.Fields(5).Name = "Text Value"
        Defaults.Fields(5).Type = adWChar
        Defaults.Fields(5).Len = 250
        Defaults.Fields(6).Name = "Numeric Value"
        Defaults.Fields(6).Type = adDouble
        Defaults.Fields(7).Name = "Boolean Value"
        Defaults.Fields(7).Type = adBoolean
        Defaults.Fields(8).Name = "Length"
        Defaults.Fields(8).Type = adSmallInt
        Defaults.Fields(9).Name = "Required"
        Defaults.Fields(9).Type = adBoolean
        Defaults.Fields(10).Name = "Valid"
        Defaults.Fields(10).Type = adBoolean

        Defaults.Indexes(0).Name = "PrimaryKey"
        Defaults.Indexes(0).Fields(0).Name = "Nr"
        Defaults.Indexes(0).PrimaryKey = True
        ' ModuleTableKey indexes Module, Table and Field in that order, so for example Module 1,
        ' Table "MLATemp" and Field "Adrname" together form one key entry. The index is not
        ' primary; only Nr is.
        Defaults.Indexes(1).Name = "ModuleTableKey"
        Defaults.Indexes(1).Fields(0).Name = "Module"
        Defaults.Indexes(1).Fields(1).Name = "Table"
        Defaults.Indexes(1).Fields(2).Name = "Field"
        Defaults.Indexes(1).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub
    
    'Defining the MLA005
    Private Sub MakeMLA005()

        On Error Resume Next

        ' MLA005 has six columns and three indexes. Indexes(0).Fields(1) gives its primary key two
        ' columns, and the other two indexes have one each.
        ReDim MLA005.Fields(5)
        ReDim MLA005.Indexes(2)
        ReDim MLA005.Indexes(0).Fields(1)
        ReDim MLA005.Indexes(1).Fields(0)
        ReDim MLA005.Indexes(2).Fields(0)

        MLA005.Name = "MLA005"

        MLA005.Fields(0).Name = "Agmnum"
        MLA005.Fields(0).Type = adInteger
        MLA005.Fields(1).Name = "Agmname"
        MLA005.Fields(1).Type = adInteger
        MLA005.Fields(2).Name = "Date Entered"
        MLA005.Fields(2).Type = adDate
        MLA005.Fields(3).Name = "Entered By"
        MLA005.Fields(3).Type = adWChar
        MLA005.Fields(3).Len = 10
        MLA005.Fields(4).Name = "Date Updated"
        MLA005.Fields(4).Type = adDate
        MLA005.Fields(5).Name = "Updated By"
        MLA005.Fields(5).Type = adWChar
        MLA005.Fields(5).Len = 10

        ' The primary key combines Agmnum and Agmname, both integers, and each column also has its
        ' own non-primary index so it can be searched alone. For example, rows (10, 3) and (10, 4)
        ' are distinct keys but share the value 10 in Agmnumkey.
        MLA005.Indexes(0).Name = "PrimaryKey"
        MLA005.Indexes(0).Fields(0).Name = "Agmnum"
        MLA005.Indexes(0).Fields(1).Name = "Agmname"
        MLA005.Indexes(0).PrimaryKey = True
        MLA005.Indexes(1).Name = "Agmnamekey"
        MLA005.Indexes(1).Fields(0).Name = "Agmname"
        MLA005.Indexes(1).PrimaryKey = False
        MLA005.Indexes(2).Name = "Agmnumkey"
        MLA005.Indexes(2).Fields(0).Name = "Agmnum"
        MLA005.Indexes(2).PrimaryKey = False

        MLA005.SetDefault = False

    End Sub
    
    'Defining the HeaderImpDef
    Private Sub MakeHeaderImpDef()

        On Error Resume Next

        ' HeaderImpDef has seven columns (bounds 0 to 6) and three single-column indexes.
        ReDim HeaderImpDef.Fields(6)
        ReDim HeaderImpDef.Indexes(2)
        ReDim HeaderImpDef.Indexes(0).Fields(0)
        ReDim HeaderImpDef.Indexes(1).Fields(0)
        ReDim HeaderImpDef.Indexes(2).Fields(0)

        HeaderImpDef.Name = "HeaderImpDef"

        HeaderImpDef.Fields(0).Name = "HeaderNr"
        HeaderImpDef.Fields(0).Type = adInteger
        HeaderImpDef.Fields(1).Name = "HeaderName"
        HeaderImpDef.Fields(1).Type = adWChar
        HeaderImpDef.Fields(1).Len = 30
        ' TableName allows only 10 characters, enough for names such as "MLATemp" (7) or
        ' "FilterDef" (9). FileType and Module are 2-character codes, and Delimit and Heading are
        ' boolean flags.
        HeaderImpDef.Fields(2).Name = "TableName"
        HeaderImpDef.Fields(2).Type = adWChar
        HeaderImpDef.Fields(2).Len = 10
        HeaderImpDef.Fields(3).Name = "FileType"
        HeaderImpDef.Fields(3).Type = adWChar
        HeaderImpDef.Fields(3).Len = 2
        HeaderImpDef.Fields(4).Name = "Module"
        HeaderImpDef.Fields(4).Type = adWChar
        HeaderImpDef.Fields(4).Len = 2
        HeaderImpDef.Fields(5).Name = "Delimit"
        HeaderImpDef.Fields(5).Type = adBoolean
        HeaderImpDef.Fields(6).Name = "Heading"
        HeaderImpDef.Fields(6).Type = adBoolean

        HeaderImpDef.Indexes(0).Name = "HeaderNrKey"
        HeaderImpDef.Indexes(0).Fields(0).Name = "HeaderNr"
        HeaderImpDef.Indexes(0).PrimaryKey = True

        HeaderImpDef.Indexes(1).Name = "NameKey"
        HeaderImpDef.Indexes(1).Fields(0).Name = "HeaderName"
        HeaderImpDef.Indexes(1).PrimaryKey = False

        ' ModuleKey is non-primary, so several header rows may share one Module code. HeaderNr
        ' stays the only primary key.
        HeaderImpDef.Indexes(2).Name = "ModuleKey"
        HeaderImpDef.Indexes(2).Fields(0).Name = "Module"
        HeaderImpDef.Indexes(2).PrimaryKey = False

        HeaderImpDef.SetDefault = False

    End Sub

    'Defining the DetailImpDef
    Private Sub MakeDetailImpDef()

        On Error Resume Next

        ' DetailImpDef has five columns (bounds 0 to 4). ReDim Indexes(0) gives it exactly one
        ' index with one key column.
        ReDim DetailImpDef.Fields(4)
        ReDim DetailImpDef.Indexes(0)
        ReDim DetailImpDef.Indexes(0).Fields(0)

        DetailImpDef.Name = "DetailImpDef"

        ' Detnum is 10-character text rather than a number, and it is the sole primary-key column,
        ' so the definition allows one row per Detnum value.
        DetailImpDef.Fields(0).Name = "Detnum"
        DetailImpDef.Fields(0).Type = adWChar
        DetailImpDef.Fields(0).Len = 10
        DetailImpDef.Fields(1).Name = "ImportTo"
        DetailImpDef.Fields(1).Type = adWChar
        DetailImpDef.Fields(1).Len = 50
        DetailImpDef.Fields(2).Name = "ImportFrom"
        DetailImpDef.Fields(2).Type = adWChar
        DetailImpDef.Fields(2).Len = 50
        ' Length and StartingPos are stored as text, not integers, so numeric use requires
        ' conversion. Five characters hold lengths up to 99999, and seven hold positions up to
        ' 9999999.
        DetailImpDef.Fields(3).Name = "Length"
        DetailImpDef.Fields(3).Type = adWChar
        DetailImpDef.Fields(3).Len = 5
        DetailImpDef.Fields(4).Name = "StartingPos"
        DetailImpDef.Fields(4).Type = adWChar
        DetailImpDef.Fields(4).Len = 7

        ' DetnumKey is the only index and is primary. ImportTo and ImportFrom (50 characters each)
        ' are not indexed.
        DetailImpDef.Indexes(0).Name = "DetnumKey"
        DetailImpDef.Indexes(0).Fields(0).Name = "Detnum"
        DetailImpDef.Indexes(0).PrimaryKey = True

        DetailImpDef.SetDefault = False

    End Sub

End Class
