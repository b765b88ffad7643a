' Builds in-memory table definitions for the MLI tables. Each Make routine fills a definition
' object with a table name and an array of columns (name, type, and a character length for
' fixed-width text). It also sets an auto-increment flag on counter columns, an optional
' primary-key index and a SetDefault of False. Most routines share the tempComp object, so each
' call wipes what the previous one built, and the result has to be read before the next tempComp
' routine runs. MLIMaterial, MLIMaterialGroup, MLISynchTrg and MLIDiscountGroup each get their own
' object and keep their shape. Every routine but the last runs under On Error Resume Next, where a
' failing statement is skipped and the rest still runs; the last uses Try/Catch and stops at the
' first failure.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal

Partial Public Class ctStocks


#Region "data access constants"
#End Region


    ''' <summary>
    ''' Defines MLIAttributeSet in tempComp: a counter Nr that is the single-column primary key, a
    ''' 255-character UsedOptions text and a long AttributeID. Because On Error Resume Next is
    ''' active, a failing assignment leaves that property unset without stopping the routine, so a
    ''' bad entry shows up only when the definition is used.
    ''' </summary>
    Private Sub MakeMLIAttributeSet()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute set -------
        ReDim tempComp.Fields(2)
        ' The ReDim without Preserve just before this throws away the columns left by the previous
        ' tempComp routine; Fields(2) gives three slots, 0 to 2, matching the three columns set
        ' below, and Indexes(0) gives one index entry.
        ReDim tempComp.Indexes(0)
        ' The index's column list is sized after Indexes because ReDim Indexes replaces the index
        ' entries themselves; one slot is enough since the key holds only Nr.
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIAttributeSet"

        ' Columns are filled by slot number, so the position in Fields is the column order of the
        ' definition.
        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "UsedOptions"
        tempComp.Fields(1).Type = adWChar
        ' Len is set only on text columns; the long AttributeID below gets none.
        tempComp.Fields(1).Len = 255


        tempComp.Fields(2).Name = "AttributeID"
        tempComp.Fields(2).Type = dbLong

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        ' With PrimaryKey set, this index becomes the table key, so no two rows may share an Nr
        ' value.
        tempComp.Indexes(0).PrimaryKey = True

        ' SetDefault is set to False at the end of every routine in this file.
        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' Defines MLIMoreOptions as three 30-character text columns with no counter, keyed on all
    ''' three together. For example, rows (A1,B1,C1) and (A1,B1,C2) can both exist, but a second
    ''' (A1,B1,C1) cannot.
    ''' </summary>
    Private Sub MakeMLIMoreOptions()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute set -------
        ReDim tempComp.Fields(2)
        ReDim tempComp.Indexes(0)
        ' The index column list gets three slots, 0 to 2, for the composite key; with fewer slots
        ' the later Fields(1) and Fields(2) assignments would fail and be skipped silently under
        ' On Error Resume Next.
        ReDim tempComp.Indexes(0).Fields(2)

        tempComp.Name = "MLIMoreOptions"

        tempComp.Fields(0).Name = "MainArtnum"
        tempComp.Fields(0).Type = adWChar
        ' All three columns use the same 30-character width as the Artnum columns of
        ' MLICatDeleted, MLISynchTrg and MLIArbeitsplan.
        tempComp.Fields(0).Len = 30

        tempComp.Fields(1).Name = "MoreArtnum"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "SubArtnum"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 30

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "MainArtnum"
        tempComp.Indexes(0).Fields(1).Name = "MoreArtnum"
        tempComp.Indexes(0).Fields(2).Name = "SubArtnum"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' Defines MLIAttributeTree as parent/child rows with 50-character IDs, 150-character names,
    ''' two long columns and an Active flag. The key is the pair (ParentID, ChildID), so one ChildID
    ''' may appear under several parents, but each parent/child pair only once.
    ''' </summary>
    Private Sub MakeMLIAttributeTree()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(6)
        ReDim tempComp.Indexes(0)
        ' Two slots for the two-column key, filled in the order ParentID then ChildID.
        ReDim tempComp.Indexes(0).Fields(1)

        tempComp.Name = "MLIAttributeTree"

        tempComp.Fields(0).Name = "ParentID"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50

        tempComp.Fields(1).Name = "ParentName"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150


        tempComp.Fields(2).Name = "ChildID"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 50

        tempComp.Fields(3).Name = "ChildName"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 150

        tempComp.Fields(4).Name = "eGroupP"
        tempComp.Fields(4).Type = dbLong

        tempComp.Fields(5).Name = "eGroupC"
        tempComp.Fields(5).Type = dbLong

        tempComp.Fields(6).Name = "Active"
        tempComp.Fields(6).Type = adBoolean

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "ParentID"
        tempComp.Indexes(0).Fields(1).Name = "ChildID"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Produces the same seven columns and the same two-column key as MakeMLIAttributeTree,
    ''' differing only in the table name. A column change made in one routine is not carried over to
    ''' the other and has to be repeated by hand if the two tables are to stay alike.
    ''' </summary>
    Private Sub MakeMLIAttributeTreeRoom()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(6)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(1)

        tempComp.Name = "MLIAttributeTreeRoom"

        tempComp.Fields(0).Name = "ParentID"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50

        tempComp.Fields(1).Name = "ParentName"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150


        tempComp.Fields(2).Name = "ChildID"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 50

        tempComp.Fields(3).Name = "ChildName"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 150

        tempComp.Fields(4).Name = "eGroupP"
        tempComp.Fields(4).Type = dbLong

        tempComp.Fields(5).Name = "eGroupC"
        tempComp.Fields(5).Type = dbLong

        tempComp.Fields(6).Name = "Active"
        tempComp.Fields(6).Type = adBoolean

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "ParentID"
        tempComp.Indexes(0).Fields(1).Name = "ChildID"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLICatDeleted with a 30-character Artnum, an EntryDate date and a 100-character
    ''' Enteredby. No key is defined, so nothing in this definition stops the same Artnum from being
    ''' recorded more than once.
    ''' </summary>
    Private Sub MakeMLICatDeleted()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(2)
        ' Indexes gets one entry, but unlike the keyed routines its column list is never sized and
        ' neither Name nor PrimaryKey is assigned.
        ReDim tempComp.Indexes(0)

        tempComp.Name = "MLICatDeleted"

        tempComp.Fields(0).Name = "Artnum"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 30

        tempComp.Fields(1).Name = "EntryDate"
        tempComp.Fields(1).Type = dbDate

        tempComp.Fields(2).Name = "Enteredby"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 100

        ' Indexes(0) stays unnamed, so no index is made: the key named an empty second column,
        ' which Jet refused.

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' Fills the dedicated MLIMaterial object instead of tempComp, so this definition stays in
    ''' place after later tempComp routines run. ReDim Fields(14) gives fifteen slots: three text
    ''' columns, MGroup, ten long MSupnum columns and a last slot at index 14.
    ''' </summary>
    Private Sub MakeMLIMaterial()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim MLIMaterial.Fields(14)
        ReDim MLIMaterial.Indexes(0)

        MLIMaterial.Name = "MLIMaterial"

        MLIMaterial.Fields(0).Name = "Materialnum"
        MLIMaterial.Fields(0).Type = adWChar
        MLIMaterial.Fields(0).Len = 20

        MLIMaterial.Fields(1).Name = "DescEN"
        MLIMaterial.Fields(1).Type = adWChar
        MLIMaterial.Fields(1).Len = 100


        MLIMaterial.Fields(2).Name = "DescDIN"
        MLIMaterial.Fields(2).Type = adWChar
        MLIMaterial.Fields(2).Len = 100

        MLIMaterial.Fields(3).Name = "MGroup"
        ' Type is given here as the bare number 2 rather than as one of the named type constants
        ' used everywhere else in this file.
        MLIMaterial.Fields(3).Type = 2

        MLIMaterial.Fields(4).Name = "MSupnum1"
        MLIMaterial.Fields(4).Type = dbLong

        MLIMaterial.Fields(5).Name = "MSupnum2"
        MLIMaterial.Fields(5).Type = dbLong

        MLIMaterial.Fields(6).Name = "MSupnum3"
        MLIMaterial.Fields(6).Type = dbLong

        MLIMaterial.Fields(7).Name = "MSupnum4"
        MLIMaterial.Fields(7).Type = dbLong

        MLIMaterial.Fields(8).Name = "MSupnum5"
        MLIMaterial.Fields(8).Type = dbLong

        MLIMaterial.Fields(9).Name = "MSupnum6"
        MLIMaterial.Fields(9).Type = dbLong

        MLIMaterial.Fields(10).Name = "MSupnum7"
        MLIMaterial.Fields(10).Type = dbLong

        MLIMaterial.Fields(11).Name = "MSupnum8"
        MLIMaterial.Fields(11).Type = dbLong
        '30.08.2011
        MLIMaterial.Fields(12).Name = "MSupnum9"
        MLIMaterial.Fields(12).Type = dbLong

        MLIMaterial.Fields(13).Name = "MSupnum10"
        MLIMaterial.Fields(13).Type = dbLong

        MLIMaterial.Fields(14).Name = "MDensity"
        MLIMaterial.Fields(14).Type = dbDouble

        MLIMaterial.Fields(14).Name = "MStandard"
        MLIMaterial.Fields(14).Type = adBoolean
        ' ReDim Preserve keeps element 0 of BitDefault if the array already has one and drops any
        ' elements beyond it; if BitDefault held nothing, a single default element is created.
        ReDim Preserve MLIMaterial.BitDefault(0)

        ' Indexes(0) stays unnamed, so no index is made: the key named an empty second column,
        ' which Jet refused.

        MLIMaterial.SetDefault = False

    End Sub


    ''' <summary>
    ''' Fills the dedicated MLIMaterialGroup object with an auto-increment long MGrpnum and a
    ''' 100-character MGrpdesc. Since its one index entry gets no name or columns, this routine
    ''' defines no key on MGrpnum.
    ''' </summary>
    Private Sub MakeMLIMaterialGroup()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim MLIMaterialGroup.Fields(1)
        ReDim MLIMaterialGroup.Indexes(0)

        MLIMaterialGroup.Name = "MLIMaterialGroup"

        MLIMaterialGroup.Fields(0).Name = "MGrpnum"
        MLIMaterialGroup.Fields(0).Type = dbLong
        MLIMaterialGroup.Fields(0).AuotoInc = True

        MLIMaterialGroup.Fields(1).Name = "MGrpdesc"
        MLIMaterialGroup.Fields(1).Type = adWChar
        MLIMaterialGroup.Fields(1).Len = 100

        ' Indexes(0) stays unnamed, so no index is made: the key named an empty second column,
        ' which Jet refused.

        MLIMaterialGroup.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLISynchTrg as one 30-character Artnum column in its own object. Indexes is never
    ''' sized or set here, so this routine gives the table no index and no key against duplicate
    ''' Artnum rows.
    ''' </summary>
    Private Sub MakeMLISynchTrg()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim MLISynchTrg.Fields(0)

        MLISynchTrg.Name = "MLISynchTrg"

        MLISynchTrg.Fields(0).Name = "Artnum"
        MLISynchTrg.Fields(0).Type = adWChar
        MLISynchTrg.Fields(0).Len = 30

        MLISynchTrg.SetDefault = False

    End Sub


    ''' <summary>
    ''' Defines MLIQSLevel with counter key Nr, a 30-character Typ, a 200-character QSName and
    ''' QSDesc as adLongVarWChar. QSDesc takes no Len because it is a long-text type, not a
    ''' fixed-width one.
    ''' </summary>
    Private Sub MakeMLIQSLevel()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(3)
        ' ReDim Fields(3) just before this gives four column slots; the one index below holds only
        ' Nr.
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIQSLevel"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Typ"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "QSName"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 200

        tempComp.Fields(3).Name = "QSDesc"
        tempComp.Fields(3).Type = adLongVarWChar

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' The routine name and the table name differ: it fills tempComp with the table MLIMachineS.
    ''' Its columns are counter key Nr, a 30-character Typ, a 200-character MacName, a double
    ''' MacAmount and a boolean MacActive.
    ''' </summary>
    Private Sub MakeMLIMachine()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(4)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIMachineS"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Typ"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "MacName"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 200

        tempComp.Fields(3).Name = "MacAmount"
        tempComp.Fields(3).Type = dbDouble

        tempComp.Fields(4).Name = "MacActive"
        tempComp.Fields(4).Type = adBoolean


        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Same layout as the MLIMachineS table without the boolean column: counter key Nr, a
    ''' 30-character Typ, a 200-character ManName and a double ManAmount, in the four slots from
    ''' ReDim Fields(3).
    ''' </summary>
    Private Sub MakeMLIManpower()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(3)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIManpower"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Typ"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "ManName"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 200

        tempComp.Fields(3).Name = "ManAmount"
        tempComp.Fields(3).Type = dbDouble

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Three columns: counter key Nr, a 30-character Abteilung and a 200-character IOName.
    ''' </summary>
    Private Sub MakeMLIInterneOperationen()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(2)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIInterneOperationen"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Abteilung"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "IOName"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 200

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' MakeMLIEOVerfahren1 and MakeMLIEOVerfahren2 build identical layouts, differing only in table
    ''' name: counter key Nr, a 200-character EOProc and three double amounts. A change to one has
    ''' to be made in the other if they are to match.
    ''' </summary>
    Private Sub MakeMLIEOVerfahren1()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(4)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIEOVerfahren1"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EOProc"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount1"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Fields(3).Name = "EOAmount2"
        tempComp.Fields(3).Type = dbDouble
        tempComp.Fields(4).Name = "EOAmount3"
        tempComp.Fields(4).Type = dbDouble


        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Same columns and key as MLIEOVerfahren1; only the table name differs.
    ''' </summary>
    Private Sub MakeMLIEOVerfahren2()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(4)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIEOVerfahren2"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EOProc"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount1"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Fields(3).Name = "EOAmount2"
        tempComp.Fields(3).Type = dbDouble
        tempComp.Fields(4).Name = "EOAmount3"
        tempComp.Fields(4).Type = dbDouble


        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Four columns in the slots from ReDim Fields(3): counter key Nr, a 200-character EODesc and
    ''' two doubles, EOAmount and EOGewicht.
    ''' </summary>
    Private Sub MakeMLIEOPostkosten()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(3)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIEOPostkosten"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EODesc"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Fields(3).Name = "EOGewicht"
        tempComp.Fields(3).Type = dbDouble

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' MLIEOAbdecken and MLIEOSchliffbild share one three-column layout: counter key Nr, a
    ''' 200-character EODesc and a double EOAmount.
    ''' </summary>
    Private Sub MakeMLIEOAbdecken()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(2)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIEOAbdecken"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EODesc"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Same three columns and key as MLIEOAbdecken; only the table name differs.
    ''' </summary>
    Private Sub MakeMLIEOSchliffbild()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(2)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIEOSchliffbild"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EODesc"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Seven slots from ReDim Fields(6): counter key Nr, a 200-character EOName, three double
    ''' amounts, a long EOSupnum and a 200-character EODesc as the last column.
    ''' </summary>
    Private Sub MakeMLIExterneOperationen()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(6)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIExterneOperationen"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "EOName"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 200

        tempComp.Fields(2).Name = "EOAmount1"
        tempComp.Fields(2).Type = dbDouble

        tempComp.Fields(3).Name = "EOAmount2"
        tempComp.Fields(3).Type = dbDouble

        tempComp.Fields(4).Name = "EOAmount3"
        tempComp.Fields(4).Type = dbDouble

        tempComp.Fields(5).Name = "EOSupnum"
        tempComp.Fields(5).Type = dbLong

        tempComp.Fields(6).Name = "EODesc"
        tempComp.Fields(6).Type = adWChar
        tempComp.Fields(6).Len = 200

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' The routine name is spelled differently from the table it defines, MLIArbeitsplan. Its
    ''' columns are counter key Nr, the 30-character Artnum and Link_Artnum, the date Ardate, a
    ''' 30-character Arrevision and a long Arbestellnum.
    ''' </summary>
    Private Sub MakeMLIArtbeitsplan()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(5)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIArbeitsplan"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Artnum"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "Ardate"
        tempComp.Fields(2).Type = dbDate

        tempComp.Fields(3).Name = "Arrevision"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 30

        tempComp.Fields(4).Name = "Arbestellnum"
        tempComp.Fields(4).Type = dbLong

        tempComp.Fields(5).Name = "Link_Artnum"
        tempComp.Fields(5).Type = adWChar
        tempComp.Fields(5).Len = 30

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLIArbeitsplanDetails, the widest table in this file. It is keyed only on its own
    ''' counter Nr, with text, double, boolean, date and long columns following in slot order.
    ''' </summary>
    Private Sub MakeMLIArtbeitsplanDetails()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(31)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIArbeitsplanDetails"

        ' ReDim Fields(31) gives 32 slots, and every slot from 0 to 31 is filled below. Adding a
        ' column means raising that upper bound too; otherwise an assignment to Fields(32) would
        ' fail and be skipped silently under On Error Resume Next.
        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Ordnum"
        tempComp.Fields(1).Type = dbLong

        tempComp.Fields(2).Name = "deliverydate"
        tempComp.Fields(2).Type = dbDate

        tempComp.Fields(3).Name = "det_artnum"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 30

        tempComp.Fields(4).Name = "revision"
        tempComp.Fields(4).Type = adWChar
        tempComp.Fields(4).Len = 30

        tempComp.Fields(5).Name = "det_name"
        tempComp.Fields(5).Type = adWChar
        tempComp.Fields(5).Len = 250

        tempComp.Fields(6).Name = "surface"
        tempComp.Fields(6).Type = adWChar
        tempComp.Fields(6).Len = 30

        tempComp.Fields(7).Name = "det_weight"
        tempComp.Fields(7).Type = dbDouble

        tempComp.Fields(8).Name = "det_qty"
        tempComp.Fields(8).Type = dbDouble

        tempComp.Fields(9).Name = "gruppe"
        tempComp.Fields(9).Type = adWChar
        tempComp.Fields(9).Len = 100

        tempComp.Fields(10).Name = "desc_en"
        tempComp.Fields(10).Type = adWChar
        tempComp.Fields(10).Len = 250


        tempComp.Fields(11).Name = "material_nummer"
        tempComp.Fields(11).Type = adWChar
        tempComp.Fields(11).Len = 100


        tempComp.Fields(12).Name = "platten"
        tempComp.Fields(12).Type = adBoolean


        tempComp.Fields(13).Name = "an_lager"
        tempComp.Fields(13).Type = adBoolean


        tempComp.Fields(14).Name = "supnum"
        tempComp.Fields(14).Type = dbLong


        tempComp.Fields(15).Name = "sup_desc"
        tempComp.Fields(15).Type = adWChar
        tempComp.Fields(15).Len = 250

        tempComp.Fields(16).Name = "length_p"
        tempComp.Fields(16).Type = dbDouble


        tempComp.Fields(17).Name = "weidth_p"
        tempComp.Fields(17).Type = dbDouble


        tempComp.Fields(18).Name = "height_p"
        tempComp.Fields(18).Type = dbDouble


        tempComp.Fields(19).Name = "durchmesser"
        tempComp.Fields(19).Type = dbDouble


        tempComp.Fields(20).Name = "anzahl_stangen"
        tempComp.Fields(20).Type = dbDouble

        tempComp.Fields(21).Name = "notige_lange"
        tempComp.Fields(21).Type = dbDouble

        tempComp.Fields(22).Name = "gewahlte_stangenlange"
        tempComp.Fields(22).Type = dbDouble

        tempComp.Fields(23).Name = "gewicht_rohmat"
        tempComp.Fields(23).Type = dbDouble

        tempComp.Fields(24).Name = "berechnet"
        tempComp.Fields(24).Type = dbDouble

        tempComp.Fields(25).Name = "manuell"
        tempComp.Fields(25).Type = dbDouble

        tempComp.Fields(26).Name = "begrundung"
        tempComp.Fields(26).Type = adWChar
        tempComp.Fields(26).Len = 250

        tempComp.Fields(27).Name = "date_entered"
        tempComp.Fields(27).Type = dbDate


        tempComp.Fields(28).Name = "date_updated"
        tempComp.Fields(28).Type = dbDate


        tempComp.Fields(29).Name = "entered_by"
        tempComp.Fields(29).Type = adWChar
        tempComp.Fields(29).Len = 100

        tempComp.Fields(30).Name = "updated_by"
        tempComp.Fields(30).Type = adWChar
        tempComp.Fields(30).Len = 100


        tempComp.Fields(31).Name = "arbeitsplan_nr"
        tempComp.Fields(31).Type = dbLong


        ' The key is the single column Nr; none of the other 31 columns is indexed by this
        ' definition.
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLIArbeitsplanDocuments with counter key Nr, a long Arbeitsplan_nr, the date Docdate
    ''' and a 250-character Doctitle. Its two long-text adLongVarWChar columns, Doctext and Docpath,
    ''' carry no Len.
    ''' </summary>
    Private Sub MakeMLIArbeitsplanDocuments()
        On Error Resume Next
        '----- attention !! not the same as in the product attribute tree -------
        ReDim tempComp.Fields(5)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)

        tempComp.Name = "MLIArbeitsplanDocuments"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = dbLong
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Arbeitsplan_nr"
        tempComp.Fields(1).Type = dbLong

        tempComp.Fields(2).Name = "Docdate"
        tempComp.Fields(2).Type = dbDate


        tempComp.Fields(3).Name = "Doctitle"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 250

        tempComp.Fields(4).Name = "Doctext"
        tempComp.Fields(4).Type = adLongVarWChar

        tempComp.Fields(5).Name = "Docpath"
        tempComp.Fields(5).Type = adLongVarWChar

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub


    ''' <summary>
    ''' Fills the dedicated MLIDiscountGroup object with a counter DGNr, a double DGDiscount and a
    ''' 100-character DGDesc, keyed on DGNr. Unlike the other routines it uses Try/Catch: the first
    ''' exception jumps to the empty Catch. Every assignment after the failing one is then skipped,
    ''' leaving the definition partly built with no error reported.
    ''' </summary>
    Private Sub MakeMLIDiscountGroup()
        '2.11.2011
        Try
            ReDim MLIDiscountGroup.Fields(2)
            ReDim MLIDiscountGroup.Indexes(0)
            ReDim MLIDiscountGroup.Indexes(0).Fields(0)

            MLIDiscountGroup.Name = "MLIDiscountGroup"

            MLIDiscountGroup.Fields(0).Name = "DGNr"
            MLIDiscountGroup.Fields(0).Type = dbLong
            MLIDiscountGroup.Fields(0).AuotoInc = True

            MLIDiscountGroup.Fields(1).Name = "DGDiscount"
            MLIDiscountGroup.Fields(1).Type = dbDouble

            MLIDiscountGroup.Fields(2).Name = "DGDesc"
            MLIDiscountGroup.Fields(2).Type = adWChar
            MLIDiscountGroup.Fields(2).Len = 100

            ' This index is named DGNrkey, not PrimaryKey as in the other keyed tables, so
            ' anything that looks up the key by the name PrimaryKey would not find it here.
            MLIDiscountGroup.Indexes(0).Name = "DGNrkey"
            MLIDiscountGroup.Indexes(0).Fields(0).Name = "DGNr"
            MLIDiscountGroup.Indexes(0).PrimaryKey = True

            ' Being last in the Try block, this assignment is skipped whenever any earlier
            ' statement throws.
            MLIDiscountGroup.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

End Class
