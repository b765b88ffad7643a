' Builds table definitions in class-level structures (name, columns with type and width, indexes,
' and a list of boolean column names) and passes them to BLLDF.CreateTable to create the table.
' CreateTempTable is the entry point: it maps a template name to a builder, the builder fills the
' shared structure under the caller's table name, and only then is that structure handed to
' CreateTable, so the builder must run first. The import layout is a fixed set of 133 columns. The
' temp variant takes its column names from a delimited list supplied by the caller and appends an
' integer Exnum column. Every builder in this file runs under On Error Resume Next, so a failing
' assignment is skipped rather than stopping the build.
Imports System.Data.SqlClient
Imports melraNo
Imports melraNo.innGlobal
Imports vallaTro

Partial Public Class ctCRM

    ''' <summary>
    ''' Type code given to every fixed-length text column below, and each use is paired with a Len
    ''' that sets the column width; unbounded text columns use adLongVarWChar and carry no Len.
    ''' </summary>
    Const adWChar = &H82

    ''' <summary>
    ''' Builds the definition for the template named by sTable under the name sNewTable and returns
    ''' what BLLDF.CreateTable reports. sFields is read only by the MLA001ImpTemp template. A
    ''' template name not listed below, or any exception from a builder or from CreateTable, leaves
    ''' the function at its default False because the Catch block is empty, so a False result does
    ''' not tell the caller which of these happened.
    ''' </summary>
    Public Function CreateTempTable(ByVal sTable As String, ByVal sNewTable As String, Optional ByVal sFields As String = "") As Boolean

        Try

            ' The template name must match one of these literals exactly; any other value falls
            ' through with no builder run and no table created.
            Select Case sTable
                Case "MLA001Imp"
                    ' The builder runs first because it fills the shared MLA001Imp structure that
                    ' the next line passes on; swapping the two calls would create whatever
                    ' definition an earlier call left behind.
                    CreateMLA001Imp(sNewTable)
                    'CreateTable MLA001Imp
                    CreateTempTable = BLLDF.CreateTable(TableName.eMLA001Imp, MLA001Imp)
                ' Only this case forwards sFields, which the builder splits into column names. All
                ' four cases pass TableName.eMLA001Imp and differ only in the definition passed
                ' second.
                Case "MLA001ImpTemp"
                    CreateMLA001ImpTemp(sNewTable, sFields)
                    'CreateTable MLA001ImpTemp
                    CreateTempTable = BLLDF.CreateTable(TableName.eMLA001Imp, MLA001ImpTemp)
                ' Same build-then-create order as above, using the MLA001Dup structure.
                Case "MLA001Dup"
                    CreateMLA001Dup(sNewTable)
                    'CreateTable MLA001Dup
                    CreateTempTable = BLLDF.CreateTable(TableName.eMLA001Imp, MLA001Dup)
                ' Same build-then-create order as above, using the MLA001Man structure.
                Case "MLA001Man"
                    CreateMLA001Man(sNewTable)
                    'CreateTable MLA001Man
                    CreateTempTable = BLLDF.CreateTable(TableName.eMLA001Imp, MLA001Man)
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Describes a fixed-name MLA008 table of two text columns, Code (50 wide) and Text (150 wide),
    ''' with Code as its primary key. ReDim without Preserve discards what the structure held
    ''' before, so each call rebuilds it from scratch.
    ''' </summary>
    Private Sub MakeMLA008()

        ' Any failing assignment, such as one past a ReDim bound, is skipped silently, so a
        ' mismatch between the bounds and the slots used below drops columns without raising an
        ' error.
        On Error Resume Next

        ' The numbers are upper bounds, not counts: Fields(1) gives two slots (0 and 1), and
        ' Indexes(0) gives one.
        ReDim MLA008.Fields(1)
        ReDim MLA008.Indexes(0)
        ' The index element must exist before its own Fields array can be sized, so this line has
        ' to follow the Indexes ReDim.
        ReDim MLA008.Indexes(0).Fields(0)
        MLA008.Name = "MLA008"
        MLA008.Fields(0).Name = "Code"
        MLA008.Fields(0).Type = adWChar
        MLA008.Fields(0).Len = 50
        MLA008.Fields(1).Name = "Text"
        MLA008.Fields(1).Type = adWChar
        MLA008.Fields(1).Len = 150
        MLA008.Indexes(0).Name = "PrimaryKey"
        ' The index refers to its column by name, so this must match Fields(0).Name exactly.
        MLA008.Indexes(0).Fields(0).Name = "Code"
        MLA008.Indexes(0).PrimaryKey = True
        MLA008.SetDefault = False

    End Sub

    ''' <summary>
    ''' Builds a temp table whose column names come from sFields, separated by the token ";*;". Each
    ''' name becomes an unbounded text column, and an integer Exnum column follows them.
    ''' </summary>
    Private Sub CreateMLA001ImpTemp(ByVal sTable As String, ByVal sFields As String)

        On Error Resume Next

        Dim aFields() As String
        Dim inti As Short

        ' For example, sFields = "Name;*;City;*;Zip" gives aFields = {Name, City, Zip}. Names are
        ' used as given, so surrounding spaces and repeated names pass straight into the
        ' definition.
        aFields = Split(sFields, ";*;")

        ' The bound equals the number of names, which leaves one slot past the last name for
        ' Exnum. With three names the array has slots 0 to 3, and Exnum lands in slot 3.
        ReDim MLA001ImpTemp.Fields(aFields.Length)
        MLA001ImpTemp.Name = sTable

        ' Columns keep the order in which their names appear in sFields.
        For inti = 0 To aFields.Length - 1
            MLA001ImpTemp.Fields(inti).Name = aFields(inti).ToString
            ' No Len is set for these columns, unlike the adWChar columns elsewhere, each of which
            ' carries one.
            MLA001ImpTemp.Fields(inti).Type = adLongVarWChar
        Next

        ' Exnum is placed after the caller's names and is the only column in this definition that
        ' is not text.
        MLA001ImpTemp.Fields(aFields.Length).Name = "Exnum"
        MLA001ImpTemp.Fields(aFields.Length).Type = DataTypeEnum.adInteger

    End Sub

    ''' <summary>
    ''' Describes TapiHistory: an auto-incrementing integer Nr, a 20-wide TapiNumber text column,
    ''' and two integer columns, AdrFrom and AdrTo.
    ''' </summary>
    Private Sub MakeTapiHistory()

        On Error Resume Next

        ReDim TapiHistory.Fields(3)
        ReDim TapiHistory.Indexes(0)
        ReDim TapiHistory.Indexes(0).Fields(0)
        TapiHistory.Name = "TapiHistory"
        TapiHistory.Fields(0).Name = "Nr"
        TapiHistory.Fields(0).Type = DataTypeEnum.adInteger
        ' AuotoInc is the member's own spelling; setting it True marks Nr as the auto-increment
        ' column.
        TapiHistory.Fields(0).AuotoInc = True
        TapiHistory.Fields(1).Name = "TapiNumber"
        TapiHistory.Fields(1).Type = adWChar
        TapiHistory.Fields(1).Len = 20
        TapiHistory.Fields(2).Name = "AdrFrom"
        TapiHistory.Fields(2).Type = DataTypeEnum.adInteger
        TapiHistory.Fields(3).Name = "AdrTo"
        TapiHistory.Fields(3).Type = DataTypeEnum.adInteger
        ' Nr gets an index named after itself that is explicitly not a primary key, so the
        ' auto-increment column is indexed without being declared the key.
        TapiHistory.Indexes(0).Name = "Nr"
        TapiHistory.Indexes(0).Fields(0).Name = "Nr"
        TapiHistory.Indexes(0).PrimaryKey = False
        TapiHistory.SetDefault = False

    End Sub

    ''' <summary>
    ''' Describes MLB006 with an integer AcrUserNr and a 50-wide text AcrFormNr. Only Fields is
    ''' resized, and Indexes is neither resized nor set here.
    ''' </summary>
    Private Sub MakeMLB006()

        On Error Resume Next

        ReDim MLB006.Fields(1)
        MLB006.Name = "MLB006"
        MLB006.Fields(0).Name = "AcrUserNr"
        MLB006.Fields(0).Type = DataTypeEnum.adInteger
        MLB006.Fields(1).Name = "AcrFormNr"
        MLB006.Fields(1).Type = adWChar
        MLB006.Fields(1).Len = 50
        MLB006.SetDefault = False

    End Sub

    ''' <summary>
    ''' Describes MLACompetition with integer CampaignID and Adrnum, long text TextA, boolean Winner
    ''' and date DateF, plus a non-primary index on CampaignID.
    ''' </summary>
    Private Sub MakeMLACompetition()

        On Error Resume Next

        ReDim MLACompetition.Fields(4)
        ReDim MLACompetition.Indexes(0)
        ReDim MLACompetition.Indexes(0).Fields(0)
        MLACompetition.Name = "MLACompetition"
        MLACompetition.Fields(0).Name = "CampaignID"
        MLACompetition.Fields(0).Type = DataTypeEnum.adInteger
        MLACompetition.Fields(1).Name = "Adrnum"
        MLACompetition.Fields(1).Type = DataTypeEnum.adInteger
        MLACompetition.Fields(2).Name = "TextA"
        MLACompetition.Fields(2).Type = adLongVarWChar
        MLACompetition.Fields(3).Name = "Winner"
        ' Winner is boolean, but unlike the boolean columns of MLA001Imp it is not listed in a
        ' BitDefault array.
        MLACompetition.Fields(3).Type = adBoolean
        MLACompetition.Fields(4).Name = "DateF"
        MLACompetition.Fields(4).Type = DataTypeEnum.adDate
        ' The index and its column are both named CampaignID, and the column reference must match
        ' Fields(0).Name exactly.
        MLACompetition.Indexes(0).Name = "CampaignID"
        MLACompetition.Indexes(0).Fields(0).Name = "CampaignID"
        MLACompetition.Indexes(0).PrimaryKey = False
        MLACompetition.SetDefault = False

    End Sub

    ''' <summary>
    ''' Fills MLA001Imp with a fixed 133-column layout under the name sTable, so the same layout can
    ''' be created under any table name. Each column is placed in an explicit slot, so the slot
    ''' numbers decide the column order, not the order of the assignments.
    ''' </summary>
    Private Sub CreateMLA001Imp(ByVal sTable As String)

        On Error Resume Next

        ' Fields(132) gives 133 slots, 0 to 132. Adding a column means raising this bound, because
        ' an assignment past it fails and On Error Resume Next skips it silently.
        ReDim MLA001Imp.Fields(132)
        ' Six single-column indexes, in slots 0 to 5.
        ReDim MLA001Imp.Indexes(5)
        ' BitDefault holds the name of every boolean column, 16 in all: Adrcheck1 to Adrcheck15
        ' and AdrInactive, in slots 0 to 15. A new boolean column needs this bound raised and an
        ' entry of its own.
        ReDim MLA001Imp.BitDefault(15)
        ' Each index gets a one-slot Fields array, since every index below covers exactly one
        ' column.
        ReDim MLA001Imp.Indexes(0).Fields(0)
        ReDim MLA001Imp.Indexes(1).Fields(0)
        ReDim MLA001Imp.Indexes(2).Fields(0)
        ReDim MLA001Imp.Indexes(3).Fields(0)
        ReDim MLA001Imp.Indexes(4).Fields(0)
        ReDim MLA001Imp.Indexes(5).Fields(0)
        ' The caller's name replaces the template name, and the columns stay the same whatever
        ' name is given.
        MLA001Imp.Name = sTable
        ' Exnum is set first but lives in slot 128, between Child (127) and Adrphone1 (129). It
        ' matches the integer Exnum column that CreateMLA001ImpTemp appends after the caller's
        ' columns.
        MLA001Imp.Fields(128).Name = "Exnum"
        MLA001Imp.Fields(128).Type = DataTypeEnum.adInteger
        ' Adrnum is an integer and is indexed by AdrnumKey below, but no primary key is declared
        ' anywhere in this layout.
        MLA001Imp.Fields(0).Name = "Adrnum"
        MLA001Imp.Fields(0).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(1).Name = "Adrtitle"
        MLA001Imp.Fields(1).Type = adWChar
        MLA001Imp.Fields(1).Len = 30
        MLA001Imp.Fields(2).Name = "Adrshon"
        MLA001Imp.Fields(2).Type = adWChar
        MLA001Imp.Fields(2).Len = 10
        MLA001Imp.Fields(3).Name = "Adrname"
        MLA001Imp.Fields(3).Type = adWChar
        MLA001Imp.Fields(3).Len = 50
        MLA001Imp.Fields(4).Name = "Adraddr1"
        MLA001Imp.Fields(4).Type = adWChar
        MLA001Imp.Fields(4).Len = 50
        MLA001Imp.Fields(5).Name = "Adraddr2"
        MLA001Imp.Fields(5).Type = adWChar
        MLA001Imp.Fields(5).Len = 50
        MLA001Imp.Fields(6).Name = "Adraddr3"
        MLA001Imp.Fields(6).Type = adWChar
        MLA001Imp.Fields(6).Len = 50
        MLA001Imp.Fields(7).Name = "Adraddr4"
        MLA001Imp.Fields(7).Type = adWChar
        MLA001Imp.Fields(7).Len = 50
        MLA001Imp.Fields(8).Name = "Adrzipc"
        MLA001Imp.Fields(8).Type = adWChar
        MLA001Imp.Fields(8).Len = 10
        MLA001Imp.Fields(9).Name = "Adrplace"
        MLA001Imp.Fields(9).Type = adWChar
        MLA001Imp.Fields(9).Len = 30
        MLA001Imp.Fields(10).Name = "Adrcount"
        MLA001Imp.Fields(10).Type = adWChar
        ' Adrcount and Adrlang (slot 18) are the narrowest text columns in this layout, at 3 and 1
        ' characters wide.
        MLA001Imp.Fields(10).Len = 3
        MLA001Imp.Fields(11).Name = "Adrphone"
        MLA001Imp.Fields(11).Type = adWChar
        MLA001Imp.Fields(11).Len = 20
        MLA001Imp.Fields(12).Name = "AdrFax"
        MLA001Imp.Fields(12).Type = adWChar
        MLA001Imp.Fields(12).Len = 20
        MLA001Imp.Fields(13).Name = "Adrtelex"
        MLA001Imp.Fields(13).Type = adWChar
        MLA001Imp.Fields(13).Len = 20
        MLA001Imp.Fields(14).Name = "Adremail"
        MLA001Imp.Fields(14).Type = adWChar
        MLA001Imp.Fields(14).Len = 100
        MLA001Imp.Fields(15).Name = "Adrwebsite"
        MLA001Imp.Fields(15).Type = adWChar
        MLA001Imp.Fields(15).Len = 100
        MLA001Imp.Fields(16).Name = "Adrcellu"
        MLA001Imp.Fields(16).Type = adWChar
        MLA001Imp.Fields(16).Len = 20
        MLA001Imp.Fields(17).Name = "Adrpager"
        MLA001Imp.Fields(17).Type = adWChar
        MLA001Imp.Fields(17).Len = 20
        MLA001Imp.Fields(18).Name = "Adrlang"
        MLA001Imp.Fields(18).Type = adWChar
        MLA001Imp.Fields(18).Len = 1
        ' Adrmemo is long text with no Len. Adrgraphics (slot 30), Adrmemo2 (131) and Adrmemo3
        ' (132) are the other long text columns.
        MLA001Imp.Fields(19).Name = "Adrmemo"
        MLA001Imp.Fields(19).Type = adLongVarWChar
        ' Adrcomm1 to Adrcomm10 occupy slots 20 to 29, and the series continues with Adrcomm11 to
        ' Adrcomm30 in slots 79 to 98, all 50 wide.
        MLA001Imp.Fields(20).Name = "Adrcomm1"
        MLA001Imp.Fields(20).Type = adWChar
        MLA001Imp.Fields(20).Len = 50
        MLA001Imp.Fields(21).Name = "Adrcomm2"
        MLA001Imp.Fields(21).Type = adWChar
        MLA001Imp.Fields(21).Len = 50
        MLA001Imp.Fields(22).Name = "Adrcomm3"
        MLA001Imp.Fields(22).Type = adWChar
        MLA001Imp.Fields(22).Len = 50
        MLA001Imp.Fields(23).Name = "Adrcomm4"
        MLA001Imp.Fields(23).Type = adWChar
        MLA001Imp.Fields(23).Len = 50
        MLA001Imp.Fields(24).Name = "Adrcomm5"
        MLA001Imp.Fields(24).Type = adWChar
        MLA001Imp.Fields(24).Len = 50
        MLA001Imp.Fields(25).Name = "Adrcomm6"
        MLA001Imp.Fields(25).Type = adWChar
        MLA001Imp.Fields(25).Len = 50
        MLA001Imp.Fields(26).Name = "Adrcomm7"
        MLA001Imp.Fields(26).Type = adWChar
        MLA001Imp.Fields(26).Len = 50
        MLA001Imp.Fields(27).Name = "Adrcomm8"
        MLA001Imp.Fields(27).Type = adWChar
        MLA001Imp.Fields(27).Len = 50
        MLA001Imp.Fields(28).Name = "Adrcomm9"
        MLA001Imp.Fields(28).Type = adWChar
        MLA001Imp.Fields(28).Len = 50
        MLA001Imp.Fields(29).Name = "Adrcomm10"
        MLA001Imp.Fields(29).Type = adWChar
        MLA001Imp.Fields(29).Len = 50
        MLA001Imp.Fields(30).Name = "Adrgraphics"
        MLA001Imp.Fields(30).Type = adLongVarWChar
        MLA001Imp.Fields(31).Name = "Adrnum2"
        MLA001Imp.Fields(31).Type = adWChar
        MLA001Imp.Fields(31).Len = 20
        MLA001Imp.Fields(32).Name = "Adrarea"
        MLA001Imp.Fields(32).Type = adWChar
        MLA001Imp.Fields(32).Len = 20
        MLA001Imp.Fields(33).Name = "Adrlettg"
        MLA001Imp.Fields(33).Type = adWChar
        MLA001Imp.Fields(33).Len = 50
        ' Adrdate1 to Adrdate16 fill slots 34 to 49, and Adrdate17 to Adrdate30 continue at slots
        ' 99 to 112.
        MLA001Imp.Fields(34).Name = "Adrdate1"
        MLA001Imp.Fields(34).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(35).Name = "Adrdate2"
        MLA001Imp.Fields(35).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(36).Name = "Adrdate3"
        MLA001Imp.Fields(36).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(37).Name = "Adrdate4"
        MLA001Imp.Fields(37).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(38).Name = "Adrdate5"
        MLA001Imp.Fields(38).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(39).Name = "Adrdate6"
        MLA001Imp.Fields(39).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(40).Name = "Adrdate7"
        MLA001Imp.Fields(40).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(41).Name = "Adrdate8"
        MLA001Imp.Fields(41).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(42).Name = "Adrdate9"
        MLA001Imp.Fields(42).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(43).Name = "Adrdate10"
        MLA001Imp.Fields(43).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(44).Name = "Adrdate11"
        MLA001Imp.Fields(44).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(45).Name = "Adrdate12"
        MLA001Imp.Fields(45).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(46).Name = "Adrdate13"
        MLA001Imp.Fields(46).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(47).Name = "Adrdate14"
        MLA001Imp.Fields(47).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(48).Name = "Adrdate15"
        MLA001Imp.Fields(48).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(49).Name = "Adrdate16"
        MLA001Imp.Fields(49).Type = DataTypeEnum.adDate
        ' Adrnumfield1 to Adrnumfield8 fill slots 50 to 57, and Adrnumfield9 to Adrnumfield15
        ' follow at 113 to 119.
        MLA001Imp.Fields(50).Name = "Adrnumfield1"
        MLA001Imp.Fields(50).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(51).Name = "Adrnumfield2"
        MLA001Imp.Fields(51).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(52).Name = "Adrnumfield3"
        MLA001Imp.Fields(52).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(53).Name = "Adrnumfield4"
        MLA001Imp.Fields(53).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(54).Name = "Adrnumfield5"
        MLA001Imp.Fields(54).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(55).Name = "Adrnumfield6"
        MLA001Imp.Fields(55).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(56).Name = "Adrnumfield7"
        MLA001Imp.Fields(56).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(57).Name = "Adrnumfield8"
        MLA001Imp.Fields(57).Type = DataTypeEnum.adInteger
        ' Each boolean column is paired with a BitDefault entry right after its type. The
        ' BitDefault slot is the check number minus one, so Adrcheck1 goes to slot 0 and
        ' Adrcheck10 to slot 9.
        MLA001Imp.Fields(58).Name = "Adrcheck1"
        MLA001Imp.Fields(58).Type = adBoolean
        MLA001Imp.BitDefault(0) = "Adrcheck1"
        MLA001Imp.Fields(59).Name = "Adrcheck2"
        MLA001Imp.Fields(59).Type = adBoolean
        MLA001Imp.BitDefault(1) = "Adrcheck2"
        MLA001Imp.Fields(60).Name = "Adrcheck3"
        MLA001Imp.Fields(60).Type = adBoolean
        MLA001Imp.BitDefault(2) = "Adrcheck3"
        MLA001Imp.Fields(61).Name = "Adrcheck4"
        MLA001Imp.Fields(61).Type = adBoolean
        MLA001Imp.BitDefault(3) = "Adrcheck4"
        MLA001Imp.Fields(62).Name = "Adrcheck5"
        MLA001Imp.Fields(62).Type = adBoolean
        MLA001Imp.BitDefault(4) = "Adrcheck5"
        MLA001Imp.Fields(63).Name = "Adrcheck6"
        MLA001Imp.Fields(63).Type = adBoolean
        MLA001Imp.BitDefault(5) = "Adrcheck6"
        MLA001Imp.Fields(64).Name = "Adrcheck7"
        MLA001Imp.Fields(64).Type = adBoolean
        MLA001Imp.BitDefault(6) = "Adrcheck7"
        MLA001Imp.Fields(65).Name = "Adrcheck8"
        MLA001Imp.Fields(65).Type = adBoolean
        MLA001Imp.BitDefault(7) = "Adrcheck8"
        MLA001Imp.Fields(66).Name = "Adrcheck9"
        MLA001Imp.Fields(66).Type = adBoolean
        MLA001Imp.BitDefault(8) = "Adrcheck9"
        MLA001Imp.Fields(67).Name = "Adrcheck10"
        MLA001Imp.Fields(67).Type = adBoolean
        MLA001Imp.BitDefault(9) = "Adrcheck10"
        ' Adrpagecall and Adrpagecall2 are the only small-integer columns in this layout.
        MLA001Imp.Fields(68).Name = "Adrpagecall"
        MLA001Imp.Fields(68).Type = DataTypeEnum.adSmallInt
        MLA001Imp.Fields(69).Name = "Adrpagecall2"
        MLA001Imp.Fields(69).Type = DataTypeEnum.adSmallInt
        ' Column names with spaces, such as Date Entered and Updated By, are stored as given, so
        ' any SQL that names them has to delimit them.
        MLA001Imp.Fields(70).Name = "Date Entered"
        MLA001Imp.Fields(70).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(71).Name = "Entered By"
        MLA001Imp.Fields(71).Type = adWChar
        MLA001Imp.Fields(71).Len = 10
        MLA001Imp.Fields(72).Name = "Date Updated"
        MLA001Imp.Fields(72).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(73).Name = "Updated By"
        MLA001Imp.Fields(73).Type = adWChar
        MLA001Imp.Fields(73).Len = 10
        ' EntryID is the widest fixed text column in this layout, at 250.
        MLA001Imp.Fields(74).Name = "EntryID"
        MLA001Imp.Fields(74).Type = adWChar
        MLA001Imp.Fields(74).Len = 250
        MLA001Imp.Fields(75).Name = "Bonus"
        MLA001Imp.Fields(75).Type = adWChar
        MLA001Imp.Fields(75).Len = 100
        MLA001Imp.Fields(76).Name = "Financial"
        MLA001Imp.Fields(76).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(77).Name = "Qualification"
        MLA001Imp.Fields(77).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(78).Name = "Diseases"
        MLA001Imp.Fields(78).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(79).Name = "Adrcomm11"
        MLA001Imp.Fields(79).Type = adWChar
        MLA001Imp.Fields(79).Len = 50
        MLA001Imp.Fields(80).Name = "Adrcomm12"
        MLA001Imp.Fields(80).Type = adWChar
        MLA001Imp.Fields(80).Len = 50
        MLA001Imp.Fields(81).Name = "Adrcomm13"
        MLA001Imp.Fields(81).Type = adWChar
        MLA001Imp.Fields(81).Len = 50
        MLA001Imp.Fields(82).Name = "Adrcomm14"
        MLA001Imp.Fields(82).Type = adWChar
        MLA001Imp.Fields(82).Len = 50
        MLA001Imp.Fields(83).Name = "Adrcomm15"
        MLA001Imp.Fields(83).Type = adWChar
        MLA001Imp.Fields(83).Len = 50
        MLA001Imp.Fields(84).Name = "Adrcomm16"
        MLA001Imp.Fields(84).Type = adWChar
        MLA001Imp.Fields(84).Len = 50
        MLA001Imp.Fields(85).Name = "Adrcomm17"
        MLA001Imp.Fields(85).Type = adWChar
        MLA001Imp.Fields(85).Len = 50
        MLA001Imp.Fields(86).Name = "Adrcomm18"
        MLA001Imp.Fields(86).Type = adWChar
        MLA001Imp.Fields(86).Len = 50
        MLA001Imp.Fields(87).Name = "Adrcomm19"
        MLA001Imp.Fields(87).Type = adWChar
        MLA001Imp.Fields(87).Len = 50
        MLA001Imp.Fields(88).Name = "Adrcomm20"
        MLA001Imp.Fields(88).Type = adWChar
        MLA001Imp.Fields(88).Len = 50
        MLA001Imp.Fields(89).Name = "Adrcomm21"
        MLA001Imp.Fields(89).Type = adWChar
        MLA001Imp.Fields(89).Len = 50
        MLA001Imp.Fields(90).Name = "Adrcomm22"
        MLA001Imp.Fields(90).Type = adWChar
        MLA001Imp.Fields(90).Len = 50
        MLA001Imp.Fields(91).Name = "Adrcomm23"
        MLA001Imp.Fields(91).Type = adWChar
        MLA001Imp.Fields(91).Len = 50
        MLA001Imp.Fields(92).Name = "Adrcomm24"
        MLA001Imp.Fields(92).Type = adWChar
        MLA001Imp.Fields(92).Len = 50
        MLA001Imp.Fields(93).Name = "Adrcomm25"
        MLA001Imp.Fields(93).Type = adWChar
        MLA001Imp.Fields(93).Len = 50
        MLA001Imp.Fields(94).Name = "Adrcomm26"
        MLA001Imp.Fields(94).Type = adWChar
        MLA001Imp.Fields(94).Len = 50
        MLA001Imp.Fields(95).Name = "Adrcomm27"
        MLA001Imp.Fields(95).Type = adWChar
        MLA001Imp.Fields(95).Len = 50
        MLA001Imp.Fields(96).Name = "Adrcomm28"
        MLA001Imp.Fields(96).Type = adWChar
        MLA001Imp.Fields(96).Len = 50
        MLA001Imp.Fields(97).Name = "Adrcomm29"
        MLA001Imp.Fields(97).Type = adWChar
        MLA001Imp.Fields(97).Len = 50
        MLA001Imp.Fields(98).Name = "Adrcomm30"
        MLA001Imp.Fields(98).Type = adWChar
        MLA001Imp.Fields(98).Len = 50
        MLA001Imp.Fields(99).Name = "Adrdate17"
        MLA001Imp.Fields(99).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(100).Name = "Adrdate18"
        MLA001Imp.Fields(100).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(101).Name = "Adrdate19"
        MLA001Imp.Fields(101).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(102).Name = "Adrdate20"
        MLA001Imp.Fields(102).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(103).Name = "Adrdate21"
        MLA001Imp.Fields(103).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(104).Name = "Adrdate22"
        MLA001Imp.Fields(104).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(105).Name = "Adrdate23"
        MLA001Imp.Fields(105).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(106).Name = "Adrdate24"
        MLA001Imp.Fields(106).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(107).Name = "Adrdate25"
        MLA001Imp.Fields(107).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(108).Name = "Adrdate26"
        MLA001Imp.Fields(108).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(109).Name = "Adrdate27"
        MLA001Imp.Fields(109).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(110).Name = "Adrdate28"
        MLA001Imp.Fields(110).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(111).Name = "Adrdate29"
        MLA001Imp.Fields(111).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(112).Name = "Adrdate30"
        MLA001Imp.Fields(112).Type = DataTypeEnum.adDate
        MLA001Imp.Fields(113).Name = "Adrnumfield9"
        MLA001Imp.Fields(113).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(114).Name = "Adrnumfield10"
        MLA001Imp.Fields(114).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(115).Name = "Adrnumfield11"
        MLA001Imp.Fields(115).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(116).Name = "Adrnumfield12"
        MLA001Imp.Fields(116).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(117).Name = "Adrnumfield13"
        MLA001Imp.Fields(117).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(118).Name = "Adrnumfield14"
        MLA001Imp.Fields(118).Type = DataTypeEnum.adInteger
        MLA001Imp.Fields(119).Name = "Adrnumfield15"
        MLA001Imp.Fields(119).Type = DataTypeEnum.adInteger
        ' The second run of checkboxes continues the BitDefault numbering at slot 10, right after
        ' Adrcheck10 took slot 9.
        MLA001Imp.Fields(120).Name = "Adrcheck11"
        MLA001Imp.Fields(120).Type = adBoolean
        MLA001Imp.BitDefault(10) = "Adrcheck11"
        MLA001Imp.Fields(121).Name = "Adrcheck12"
        MLA001Imp.Fields(121).Type = adBoolean
        MLA001Imp.BitDefault(11) = "Adrcheck12"
        MLA001Imp.Fields(122).Name = "Adrcheck13"
        MLA001Imp.Fields(122).Type = adBoolean
        MLA001Imp.BitDefault(12) = "Adrcheck13"
        MLA001Imp.Fields(123).Name = "Adrcheck14"
        MLA001Imp.Fields(123).Type = adBoolean
        MLA001Imp.BitDefault(13) = "Adrcheck14"
        MLA001Imp.Fields(124).Name = "Adrcheck15"
        MLA001Imp.Fields(124).Type = adBoolean
        MLA001Imp.BitDefault(14) = "Adrcheck15"
        MLA001Imp.Fields(125).Name = "Adrpicpath"
        MLA001Imp.Fields(125).Type = adWChar
        MLA001Imp.Fields(125).Len = 30
        ' AdrInactive takes the last BitDefault slot, 15, which is the bound that array was sized
        ' to. It is the only boolean column here outside the Adrcheck series.
        MLA001Imp.Fields(126).Name = "AdrInactive"
        MLA001Imp.Fields(126).Type = adBoolean
        MLA001Imp.BitDefault(15) = "AdrInactive"
        ' Child is an integer column in slot 127, directly before Exnum in slot 128.
        MLA001Imp.Fields(127).Name = "Child"
        MLA001Imp.Fields(127).Type = DataTypeEnum.adInteger
        ' Slots 129 to 132 come after Exnum, so in this layout Exnum is not the last column,
        ' unlike in the temp variant.
        MLA001Imp.Fields(129).Name = "Adrphone1"
        MLA001Imp.Fields(129).Type = adWChar
        MLA001Imp.Fields(129).Len = 20
        MLA001Imp.Fields(130).Name = "Adrphone2"
        MLA001Imp.Fields(130).Type = adWChar
        MLA001Imp.Fields(130).Len = 20
        MLA001Imp.Fields(131).Name = "Adrmemo2"
        MLA001Imp.Fields(131).Type = adLongVarWChar
        MLA001Imp.Fields(132).Name = "Adrmemo3"
        MLA001Imp.Fields(132).Type = adLongVarWChar
        ' Every index here is single-column and non-primary, named after its column with a Key
        ' suffix. Each Fields(0).Name must match a column name set above exactly.
        MLA001Imp.Indexes(0).Name = "AdrnumKey"
        MLA001Imp.Indexes(0).Fields(0).Name = "Adrnum"
        MLA001Imp.Indexes(0).PrimaryKey = False
        MLA001Imp.Indexes(1).Name = "AdrshonKey"
        MLA001Imp.Indexes(1).Fields(0).Name = "Adrshon"
        MLA001Imp.Indexes(1).PrimaryKey = False
        MLA001Imp.Indexes(2).Name = "AdrzipcKey"
        MLA001Imp.Indexes(2).Fields(0).Name = "Adrzipc"
        MLA001Imp.Indexes(2).PrimaryKey = False
        MLA001Imp.Indexes(3).Name = "AdrplaceKey"
        MLA001Imp.Indexes(3).Fields(0).Name = "Adrplace"
        MLA001Imp.Indexes(3).PrimaryKey = False
        MLA001Imp.Indexes(4).Name = "AdrnameKey"
        MLA001Imp.Indexes(4).Fields(0).Name = "Adrname"
        MLA001Imp.Indexes(4).PrimaryKey = False
        ' Adrnum2 is a 20-wide text column (slot 31), so this index is on text, unlike AdrnumKey,
        ' which is on the integer Adrnum.
        MLA001Imp.Indexes(5).Name = "Adrnum2Key"
        MLA001Imp.Indexes(5).Fields(0).Name = "Adrnum2"
        MLA001Imp.Indexes(5).PrimaryKey = False
        MLA001Imp.SetDefault = False

    End Sub

End Class
