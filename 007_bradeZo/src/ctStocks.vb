Option Strict Off
Option Explicit On

Imports melraNo

Partial Public Class ctStocks

    ''' <summary>
    ''' Database helper supplied through the constructor. CreateMainTable hands it a filled
    ''' definition through CreateTable, so the field stays Nothing until an instance is built with a
    ''' non-null helper.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    ''' <summary>
    ''' Each of these class-level Dim fields is private and holds one table definition of type
    ''' innGlobal.TableType: a Name, a Fields array, an Indexes array and flags such as SetDefault.
    ''' A Make routine fills a definition before CreateTable reads it. The routines below fill
    ''' Labels, UserInfo and tempComp.
    ''' </summary>
    Dim TempOrderSchedule As innGlobal.TableType
    Dim Labels As innGlobal.TableType
    Dim UserInfo As innGlobal.TableType
    Dim MLCTF As innGlobal.TableType
    Dim ABCCodes1 As innGlobal.TableType
    Dim ATLocation As innGlobal.TableType
    Dim ArtikelType As innGlobal.TableType
    Dim DepositCodes As innGlobal.TableType
    Dim DetailImpDef As innGlobal.TableType
    Dim Formula As innGlobal.TableType
    Dim HeaderImpDef As innGlobal.TableType
    Dim ItemDocuments As innGlobal.TableType
    Dim ItemDossier As innGlobal.TableType
    Dim MLB002 As innGlobal.TableType
    Dim MLB003 As innGlobal.TableType
    Dim MLG004 As innGlobal.TableType
    Dim MLI001 As innGlobal.TableType
    Dim MLI002 As innGlobal.TableType
    Dim MLI003 As innGlobal.TableType
    Dim MLI004 As innGlobal.TableType
    Dim MLI005 As innGlobal.TableType
    Dim MLI006 As innGlobal.TableType
    Dim MLI007 As innGlobal.TableType
    Dim MLI008 As innGlobal.TableType
    Dim MLI009 As innGlobal.TableType
    Dim MLI010 As innGlobal.TableType
    Dim MLI011 As innGlobal.TableType
    Dim MLI012 As innGlobal.TableType
    Dim MLI014 As innGlobal.TableType
    Dim MLI015 As innGlobal.TableType
    Dim MLI016 As innGlobal.TableType
    Dim MLI021 As innGlobal.TableType
    Dim MLI022 As innGlobal.TableType
    Dim MLIeGroup As innGlobal.TableType
    Dim MLIeGroupLink As innGlobal.TableType
    Dim OLI001 As innGlobal.TableType
    Dim OpenForms As innGlobal.TableType
    Dim PODeliveries As innGlobal.TableType
    Dim PODeliveryDetails As innGlobal.TableType
    Dim ReportNames As innGlobal.TableType
    Dim Reports As innGlobal.TableType
    Dim SerialNumber As innGlobal.TableType
    Dim SetGroup As innGlobal.TableType
    Dim ShipmentCodes As innGlobal.TableType
    Dim SplitSchedule As innGlobal.TableType
    Dim StandardText2 As innGlobal.TableType
    Dim status As innGlobal.TableType
    Dim Units As innGlobal.TableType
    Dim Wickart As innGlobal.TableType
    Dim UserDoc As innGlobal.TableType
    Dim XMLCatalog As innGlobal.TableType
    Dim MLOBJ01 As innGlobal.TableType
    Dim ObjectDocuments As innGlobal.TableType
    Dim PriceHistory As innGlobal.TableType
    Dim DiscountLevel As innGlobal.TableType
    Dim XMLISOCodes As innGlobal.TableType
    Dim MLImport As innGlobal.TableType
    Dim tempComp As innGlobal.TableType
    Dim MLI004_DELETED As innGlobal.TableType
    Dim MLISyncHist As innGlobal.TableType
    Dim Log_MLI002 As innGlobal.TableType
    Dim MLIStandardText As innGlobal.TableType
    Dim MLIebay As innGlobal.TableType
    Dim MLIRicardo As innGlobal.TableType
    Dim MLIEbayCategories As innGlobal.TableType
    Dim MLIPrefix As innGlobal.TableType
    Dim MLILinkSupplier As innGlobal.TableType
    Dim MLIRicCategories As innGlobal.TableType
    Dim MLIRicardoImage As innGlobal.TableType
    Dim MLIebayImage As innGlobal.TableType
    Dim MLILinkItems As innGlobal.TableType
    Dim MLIBranch As innGlobal.TableType
    Dim MLIPurchPrice As innGlobal.TableType
    Dim MLIOptionalItems As innGlobal.TableType
    Dim MLIMaterial As innGlobal.TableType
    Dim MLIMaterialGroup As innGlobal.TableType
    Dim MLISynchTrg As innGlobal.TableType
    Dim MLIDiscountGroup As innGlobal.TableType
    Dim MLIDiscGroupLink As innGlobal.TableType
    Dim MLIDiscLevels As innGlobal.TableType
    Dim MLIArtGroup As innGlobal.TableType
    Dim MLIDetChaHis As innGlobal.TableType
    Dim MLI023 As innGlobal.TableType
    ''' <summary>
    ''' Database type handed to the constructor and kept for the life of the instance. The routines
    ''' below never branch on it, so the layouts they build are the same for every database type.
    ''' </summary>
    Private g_nDatabaseType As Short
    ''' <summary>
    ''' The four type codes match the ADO DataTypeEnum values of the same names, so each field's
    ''' Type uses ADO numbering. Changing a value here changes the column type of every field, in
    ''' every definition below, that uses it.
    ''' </summary>
    Const adDate As Integer = 7
    Const adDouble As Integer = 5
    Const adSmallInt As Integer = 2
    Const adInteger As Integer = 3
    ''' <summary>
    ''' blldf1 is kept for CreateMainTable. If it is Nothing, the CreateTable call there throws, the
    ''' exception is caught, and CreateMainTable returns False.
    ''' </summary>
    Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        ' Both arguments are stored exactly as passed, with no checks, so a missing helper first
        ' shows up when CreateMainTable runs.
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub
    ''' <summary>
    ''' Maps a database group and a table number to a stored table name. The numbers are the lookup
    ''' key that callers pass, so renumbering or reusing a case changes which table every caller
    ''' addresses.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        ' Starts empty and changes only when a case matches.
        Dim out As String = ""
        Try
            ' Only groups 0 and 1 exist. Any other nWhatMDB, or a table number with no case in its
            ' group, returns the empty string, so callers must test for it before using the
            ' result.
            Select Case nWhatMDB
                ' Group 0 holds the four tables numbered 1 to 4, including Labels and UserInfo,
                ' which CreateMainTable creates with group 0.
                Case 0
                    ' For example, GetTableNames(0, 3) returns "Labels", while GetTableNames(0, 5)
                    ' matches no case and returns "".
                    Select Case nWhatTable
                        Case 1
                            out = "CTF"
                        Case 2
                            out = "MLB001"
                        Case 3
                            out = "Labels"
                        Case 4
                            out = "UserInfo"
                    End Select
                ' Group 1 runs without gaps from 1 to 121.
                Case 1
                    ' For example, GetTableNames(1, 34) returns "Alternate Location".
                    ' GetTableNames(1, 0) and GetTableNames(1, 122) both return "", because the
                    ' cases start at 1 and stop at 121.
                    Select Case nWhatTable
                        Case 1
                            out = "MLCTF"
                        Case 2
                            out = "MLI001"
                        Case 3
                            out = "MLI002"
                        Case 4
                            out = "MLI003"
                        Case 5
                            ' The numbers do not follow the suffixes in the names: MLI010 is 5,
                            ' MLI004 is 9 and MLI023 is 114. A table therefore has to be looked up
                            ' by its case number, never worked out from its name.
                            out = "MLI010"
                        Case 6
                            ' Several names in this group contain spaces, so SQL built from them
                            ' needs the name quoted as an identifier.
                            out = "ABC Codes 1"
                        Case 7
                            out = "Shipment Codes"
                        Case 8
                            out = "MLG004"
                        Case 9
                            out = "MLI004"
                        Case 10
                            out = "MLI005"
                        Case 11
                            out = "Reports"
                        Case 12
                            out = "Units"
                        Case 13
                            out = "MLI006"
                        Case 14
                            out = "MLI007"
                        Case 15
                            out = "MLI008"
                        Case 16
                            out = "MLI009"
                        Case 17
                            out = "MLI011"
                        Case 18
                            out = "MLI012"
                        Case 19
                            out = "MLI014"
                        Case 20
                            out = "OLI001"
                        Case 21
                            out = "MLI015"
                        Case 22
                            out = "MLB003"
                        Case 23
                            out = "MLB002"
                        Case 24
                            out = "Deposit Codes"
                        Case 25
                            out = "Status"
                        Case 26
                            out = "StandardText2"
                        Case 27
                            out = "HeaderImpDef"
                        Case 28
                            out = "DetailImpDef"
                        Case 29
                            out = "MLI016"
                        Case 30
                            out = "Report Names"
                        Case 31
                            out = "PO Deliveries"
                        Case 32
                            out = "PO Delivery Details"
                        Case 33
                            out = "SplitSchedule"
                        Case 34
                            out = "Alternate Location"
                        Case 35
                            out = "MLIeGroup"
                        Case 36
                            out = "MLIeGroupLink"
                        Case 37
                            out = "Item Documents"
                        Case 38
                            out = "Item Dossier"
                        Case 39
                            out = "SerialNumber"
                        Case 40
                            out = "Formula"
                        Case 41
                            out = "SetGroup"
                        Case 42
                            out = "ArtikelType"
                        Case 43
                            out = "MLI021"
                        Case 44
                            out = "MLI022"
                        Case 45
                            out = "Wickart"
                        Case 46
                            out = "UserDoc"
                        Case 47
                            out = "XMLCatalog"
                        Case 48
                            out = "MLOBJ01"
                        Case 49
                            out = "Object Documents"
                        Case 50
                            out = "PriceHistory"
                        Case 51
                            out = "DiscountLevel"
                        Case 52
                            out = "XMLISOCodes"
                        Case 53
                            out = "Open Forms"
                        Case 54
                            out = "MLImport"
                        Case 55
                            ' This name is the one POMakeDocuments gives its table definition.
                            out = "PODocuments"
                        Case 56
                            out = "MLI004_DELETED"
                        Case 57
                            out = "MLISyncHist"
                        Case 58
                            out = "Log_MLI002"
                        Case 59
                            out = "MLIStandardText"
                        Case 60
                            out = "MLIebay"
                        Case 61
                            out = "MLIRicardo"
                        Case 62
                            out = "MLIEbayCategories"
                        Case 63
                            out = "MLIPrefix"
                        Case 64
                            out = "MLILinkSupplier"
                        Case 65
                            out = "MLIRicCategories"
                        Case 66
                            out = "MLIRicardoImage"
                        Case 67
                            out = "MLIebayImage"
                        Case 68
                            out = "MLILinkItems"
                        Case 69
                            out = "MLIBranch"
                        Case 70
                            out = "MLIPurchPrice"
                        Case 71
                            out = "MLIOptionalItems"
                        Case 72
                            ' Cases 72 to 81 differ only in the trailing number, 1 to 10.
                            out = "STK_Com1"
                        Case 73
                            out = "STK_Com2"
                        Case 74
                            out = "STK_Com3"
                        Case 75
                            out = "STK_Com4"
                        Case 76
                            out = "STK_Com5"
                        Case 77
                            out = "STK_Com6"
                        Case 78
                            out = "STK_Com7"
                        Case 79
                            out = "STK_Com8"
                        Case 80
                            out = "STK_Com9"
                        Case 81
                            out = "STK_Com10"
                        Case 82
                            out = "MLICICategoriesP"
                        Case 83
                            out = "MLICICategoriesC"
                        Case 84
                            out = "MLIImages"
                        Case 85
                            out = "MLIMainLinkCpyItem"
                        Case 86
                            out = "MLI007_Options"
                        Case 87
                            out = "MLIAttributeSet"
                        Case 88
                            out = "MLIMoreOptions"
                        Case 89
                            out = "MLIAttributeTree"
                        Case 90
                            out = "MLIAttributeTreeRoom"
                        Case 91
                            out = "MLICatDeleted"
                        Case 92
                            out = "MLIMaterial"
                        Case 93
                            out = "MLIMaterialGroup"
                        Case 94
                            out = "MLISynchTrg"
                        Case 95
                            out = "MLIQSLevel"
                        Case 96
                            out = "MLIMachineS"
                        Case 97
                            out = "MLIManpower"
                        Case 98
                            out = "MLIInterneOperationen"
                        Case 99
                            out = "MLIEOVerfahren1"
                        Case 100
                            out = "MLIEOVerfahren2"
                        Case 101
                            out = "MLIEOPostkosten"
                        Case 102
                            out = "MLIEOAbdecken"
                        Case 103
                            out = "MLIEOSchliffbild"
                        Case 104
                            out = "MLIExterneOperationen"
                        Case 105
                            out = "MLIArbeitsplan"
                        Case 106
                            out = "MLIArbeitsplanDetails"
                        Case 107
                            out = "MLIArbeitsplanDocuments"
                        Case 108
                            out = "MLIOperationList"
                        Case 109
                            out = "MLIDiscountGroup"
                        Case 110
                            out = "MLIDiscGroupLink"
                        Case 111
                            out = "MLIDiscLevels"
                        Case 112
                            out = "MLIArtGroup"
                        Case 113
                            out = "MLIDetChaHis"
                        Case 114
                            out = "MLI023"
                        Case 115
                            out = "MLIExportXLSTemplate"
                        Case 116
                            out = "MLIImportXLSHist"
                        Case 117
                            out = "MLIGalaxusCategories"
                        Case 118
                            out = "MLINotDiscItems"
                        Case 119
                            out = "MLICustPrice"
                        Case 120
                            out = "MLIMain_SubCatLink"
                        Case 121
                            ' This is the highest number in use, so appending a new table as 122
                            ' keeps group 1 free of gaps.
                            out = "AltLocation_Deactivate"
                    End Select
            End Select
        Catch ex As Exception
        End Try
        ' The Catch is empty, so this line is also reached after an exception. The caller then
        ' gets whatever out held, and cannot tell that case from an unknown number.
        Return out
    End Function
    ''' <summary>
    ''' Only "Labels" and "UserInfo" are handled. Any other name, and any exception while building
    ''' or creating the table, leaves the Boolean result at its default False.
    ''' </summary>
    Public Function CreateMainTable(ByVal sTable As String) As Boolean
        Try
            ' Under the default Option Compare Binary the match is case-sensitive. So "labels" or
            ' "USERINFO" fall through both cases, and the function returns False without ever
            ' touching BLLDF. An empty or Nothing name matches neither case either.
            Select Case sTable
                Case "Labels"
                    ' The definition has to be filled before CreateTable reads it. Each call
                    ' rebuilds it from scratch, because ReDim without Preserve discards the
                    ' previous arrays.
                    MakeLabels()
                    ' The 0 is the same group number under which GetTableNames lists Labels and
                    ' UserInfo.
                    CreateMainTable = BLLDF.CreateTable(0, Labels)
                    ' Returns at once with CreateTable's result. The UserInfo branch reaches the
                    ' same end by dropping out of the Select, so both names return whatever
                    ' CreateTable gave back.
                    Exit Function
                Case "UserInfo"
                    ' Rebuilt before every create, as for Labels. Because MakeUserInfo catches its
                    ' own exceptions, CreateTable is still called after a failure inside it, using
                    ' whatever had been filled by then.
                    MakeUserInfo()
                    CreateMainTable = BLLDF.CreateTable(0, UserInfo)
            End Select
        Catch ex As Exception
        End Try
    End Function
    'temp Comp
    Private Sub MakeTempITEM_CompM_STK(ByVal sTable As String)
        ' ReDim takes an upper bound, so 28 gives 29 fields: ItemNr and Arttext, M1 to M12, MG1 to
        ' MG12, then Average, Qty and Artgroup (2 + 12 + 12 + 3 = 29). Adding a field means
        ' raising this bound as well.
        ReDim tempComp.Fields(28)
        ' Indexes has to be sized before its Fields array, because resizing Indexes replaces its
        ' elements and with them any Fields array already set.
        ReDim tempComp.Indexes(0)
        ' A single key column, filled in near the end of the routine with ItemNr.
        ReDim tempComp.Indexes(0).Fields(0)
        ' tempComp is shared by both comparison layouts and by POMakeDocuments, so each call
        ' overwrites the previous definition; build and create one table before building the next.
        tempComp.Name = sTable

        ' ItemNr holds up to 30 characters and is the only column of the index set at the end, so
        ' rows of this table are keyed by item number.
        tempComp.Fields(0).Name = "ItemNr"
        ' adWChar is the ADO code for a Unicode string. Len sets the column width in characters:
        ' 30 for the item number, 250 for the text below.
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 30

        tempComp.Fields(1).Name = "Arttext"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 250

        ' Month columns sit at index n+1, so M1 is 2 and M12 is 13. The MG columns follow at n+13,
        ' so MG1 is 14 and MG12 is 25. Any code that reaches these columns by position depends on
        ' these offsets.
        tempComp.Fields(2).Name = "M1"
        tempComp.Fields(2).Type = adDouble

        tempComp.Fields(3).Name = "M2"
        tempComp.Fields(3).Type = adDouble

        tempComp.Fields(4).Name = "M3"
        tempComp.Fields(4).Type = adDouble

        tempComp.Fields(5).Name = "M4"
        tempComp.Fields(5).Type = adDouble

        tempComp.Fields(6).Name = "M5"
        tempComp.Fields(6).Type = adDouble

        tempComp.Fields(7).Name = "M6"
        tempComp.Fields(7).Type = adDouble

        tempComp.Fields(8).Name = "M7"
        tempComp.Fields(8).Type = adDouble

        tempComp.Fields(9).Name = "M8"
        tempComp.Fields(9).Type = adDouble

        tempComp.Fields(10).Name = "M9"
        tempComp.Fields(10).Type = adDouble

        tempComp.Fields(11).Name = "M10"
        tempComp.Fields(11).Type = adDouble

        tempComp.Fields(12).Name = "M11"
        tempComp.Fields(12).Type = adDouble

        tempComp.Fields(13).Name = "M12"
        tempComp.Fields(13).Type = adDouble

        tempComp.Fields(14).Name = "MG1"
        tempComp.Fields(14).Type = adDouble

        tempComp.Fields(15).Name = "MG2"
        tempComp.Fields(15).Type = adDouble

        tempComp.Fields(16).Name = "MG3"
        tempComp.Fields(16).Type = adDouble

        tempComp.Fields(17).Name = "MG4"
        tempComp.Fields(17).Type = adDouble

        tempComp.Fields(18).Name = "MG5"
        tempComp.Fields(18).Type = adDouble

        tempComp.Fields(19).Name = "MG6"
        tempComp.Fields(19).Type = adDouble

        tempComp.Fields(20).Name = "MG7"
        tempComp.Fields(20).Type = adDouble

        tempComp.Fields(21).Name = "MG8"
        tempComp.Fields(21).Type = adDouble

        tempComp.Fields(22).Name = "MG9"
        tempComp.Fields(22).Type = adDouble

        tempComp.Fields(23).Name = "MG10"
        tempComp.Fields(23).Type = adDouble

        tempComp.Fields(24).Name = "MG11"
        tempComp.Fields(24).Type = adDouble

        tempComp.Fields(25).Name = "MG12"
        tempComp.Fields(25).Type = adDouble

        ' The last three columns take indexes 26 to 28 in this monthly layout.
        tempComp.Fields(26).Name = "Average"
        tempComp.Fields(26).Type = adDouble

        tempComp.Fields(27).Name = "Qty"
        tempComp.Fields(27).Type = adDouble

        ' Artgroup holds up to 100 characters and is the only text column after the numeric block.
        tempComp.Fields(28).Name = "Artgroup"
        tempComp.Fields(28).Type = adWChar
        tempComp.Fields(28).Len = 100

        ' Only the index name and its key column are set here. The PrimaryKey flag, which
        ' MakeLabels and MakeUserInfo set to True, keeps whatever value the fresh element from
        ' ReDim carries.
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "ItemNr"

        tempComp.SetDefault = False
    End Sub
    ''' <summary>
    ''' Yearly counterpart of the monthly layout above. It has the same first two and last three
    ''' columns, with Y0 to Y5 and YG0 to YG5 in place of the twelve M and twelve MG columns.
    ''' </summary>
    Private Sub MakeTempITEM_Comp_STK(ByVal sTable As String)
        ' An upper bound of 16 gives 17 fields: ItemNr and Arttext, Y0 to Y5, YG0 to YG5, then
        ' Average, Qty and Artgroup (2 + 6 + 6 + 3 = 17).
        ReDim tempComp.Fields(16)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        ' The name comes from the caller, so one layout can serve several tables. Calling this
        ' twice with two different names leaves tempComp describing only the second table.
        tempComp.Name = sTable

        tempComp.Fields(0).Name = "ItemNr"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 30

        tempComp.Fields(1).Name = "Arttext"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 250

        ' Year columns sit at index n+2, so Y0 is 2 and Y5 is 7. The YG columns follow at n+8, so
        ' YG0 is 8 and YG5 is 13.
        tempComp.Fields(2).Name = "Y0"
        tempComp.Fields(2).Type = adDouble

        tempComp.Fields(3).Name = "Y1"
        tempComp.Fields(3).Type = adDouble

        tempComp.Fields(4).Name = "Y2"
        tempComp.Fields(4).Type = adDouble

        tempComp.Fields(5).Name = "Y3"
        tempComp.Fields(5).Type = adDouble

        tempComp.Fields(6).Name = "Y4"
        tempComp.Fields(6).Type = adDouble

        tempComp.Fields(7).Name = "Y5"
        tempComp.Fields(7).Type = adDouble

        tempComp.Fields(8).Name = "YG0"
        tempComp.Fields(8).Type = adDouble

        tempComp.Fields(9).Name = "YG1"
        tempComp.Fields(9).Type = adDouble

        tempComp.Fields(10).Name = "YG2"
        tempComp.Fields(10).Type = adDouble

        tempComp.Fields(11).Name = "YG3"
        tempComp.Fields(11).Type = adDouble

        tempComp.Fields(12).Name = "YG4"
        tempComp.Fields(12).Type = adDouble

        tempComp.Fields(13).Name = "YG5"
        tempComp.Fields(13).Type = adDouble

        ' Average, Qty and Artgroup take indexes 14 to 16 here, against 26 to 28 in the monthly
        ' layout. Positional access to these columns therefore differs between the two tables.
        tempComp.Fields(14).Name = "Average"
        tempComp.Fields(14).Type = adDouble

        tempComp.Fields(15).Name = "Qty"
        tempComp.Fields(15).Type = adDouble

        tempComp.Fields(16).Name = "Artgroup"
        tempComp.Fields(16).Type = adWChar
        tempComp.Fields(16).Len = 100

        ' As in the monthly layout, ItemNr alone forms the index, so both comparison tables are
        ' keyed the same way.
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "ItemNr"

        tempComp.SetDefault = False
    End Sub
    'PO
    Private Sub POMakeDocuments()
        ' Eight fields, indexes 0 to 7. The table name is fixed here rather than passed in, unlike
        ' the two comparison layouts.
        ReDim tempComp.Fields(7)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "PODocuments"

        ' Nr, Type and OrderNr all use adInteger, the ADO code for a 32-bit signed integer.
        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = adInteger
        ' Nr is auto-incremented and is the only key column, so the database assigns each document
        ' row its key.
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Type"
        tempComp.Fields(1).Type = adInteger

        ' OrderNr is not part of the index, so the index does not stop several document rows from
        ' carrying the same order number.
        tempComp.Fields(2).Name = "OrderNr"
        tempComp.Fields(2).Type = adInteger

        tempComp.Fields(3).Name = "Title"
        tempComp.Fields(3).Type = adWChar
        tempComp.Fields(3).Len = 100

        ' DateEntered is the only date column in any definition built here, typed with adDate.
        tempComp.Fields(4).Name = "DateEntered"
        tempComp.Fields(4).Type = adDate

        ' Document is capped at 100 characters, while DocumentPath and Comments are capped at 250.
        ' Longer values do not fit these columns.
        tempComp.Fields(5).Name = "Document"
        tempComp.Fields(5).Type = adWChar
        tempComp.Fields(5).Len = 100

        tempComp.Fields(6).Name = "DocumentPath"
        tempComp.Fields(6).Type = adWChar
        tempComp.Fields(6).Len = 250

        tempComp.Fields(7).Name = "Comments"
        tempComp.Fields(7).Type = adWChar
        tempComp.Fields(7).Len = 250

        ' Nr alone forms the index, the same column the database numbers automatically.
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Nr"

        tempComp.SetDefault = False
    End Sub

    ''' <summary>
    ''' Builds the UserInfo definition that CreateMainTable passes to CreateTable.
    ''' </summary>
    Private Sub MakeUserInfo()
        ' Exceptions raised while filling are swallowed, so the routine always returns normally to
        ' CreateMainTable.
        Try
            ' An upper bound of 6 gives seven fields, Id through LicPath.
            ReDim UserInfo.Fields(6)
            ReDim UserInfo.Indexes(0)
            ReDim UserInfo.Indexes(0).Fields(0)
            UserInfo.Name = "UserInfo"
            UserInfo.Fields(0).Name = "Id"
            UserInfo.Fields(0).Type = adInteger
            ' Id is auto-incremented and is the primary key, so rows need not supply it.
            UserInfo.Fields(0).AuotoInc = True
            UserInfo.Fields(1).Name = "ModuleName"
            UserInfo.Fields(1).Type = adWChar
            ' ModuleName, UserName, ComputerName, LoginName and LicFile each take up to 100
            ' characters. Only LicPath below is wider, at 250.
            UserInfo.Fields(1).Len = 100
            UserInfo.Fields(2).Name = "UserName"
            UserInfo.Fields(2).Type = adWChar
            UserInfo.Fields(2).Len = 100
            UserInfo.Fields(3).Name = "ComputerName"
            UserInfo.Fields(3).Type = adWChar
            UserInfo.Fields(3).Len = 100
            UserInfo.Fields(4).Name = "LoginName"
            UserInfo.Fields(4).Type = adWChar
            UserInfo.Fields(4).Len = 100
            UserInfo.Fields(5).Name = "LicFile"
            UserInfo.Fields(5).Type = adWChar
            UserInfo.Fields(5).Len = 100
            UserInfo.Fields(6).Name = "LicPath"
            UserInfo.Fields(6).Type = adWChar
            UserInfo.Fields(6).Len = 250
            UserInfo.Indexes(0).Name = "PrimaryKey"
            UserInfo.Indexes(0).Fields(0).Name = "Id"
            UserInfo.Indexes(0).PrimaryKey = True
            UserInfo.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the Labels definition that CreateMainTable passes to CreateTable.
    ''' </summary>
    Private Sub MakeLabels()
        ' As in MakeUserInfo, exceptions are swallowed here, so CreateMainTable still goes on to
        ' call CreateTable afterwards.
        Try
            ' An upper bound of 3 gives four columns, in the order Code, CompanyNr, Text, Type.
            ' The key below lists its columns in a different order, so a column's position in
            ' Fields and its position in the key are independent.
            ReDim Labels.Fields(3)
            ReDim Labels.Indexes(0)
            ' An upper bound of 2 gives three key columns, filled in the order CompanyNr, Type,
            ' Code.
            ReDim Labels.Indexes(0).Fields(2)
            Labels.Name = "Labels"
            Labels.Fields(0).Name = "Code"
            Labels.Fields(0).Type = adWChar
            ' Code holds at most 6 characters.
            Labels.Fields(0).Len = 6
            Labels.Fields(1).Name = "CompanyNr"
            ' CompanyNr uses adSmallInt, a 16-bit signed integer, so company numbers outside
            ' -32768 to 32767 do not fit.
            Labels.Fields(1).Type = adSmallInt
            Labels.Fields(2).Name = "Text"
            Labels.Fields(2).Type = adWChar
            ' Text is the widest column, at 250 characters. Type, below, is capped at 25.
            Labels.Fields(2).Len = 250
            Labels.Fields(3).Name = "Type"
            Labels.Fields(3).Type = adWChar
            Labels.Fields(3).Len = 25
            ' The key spans CompanyNr, Type and Code together, so the same Code may occur once per
            ' company and type. A second row with all three equal is rejected as a duplicate key.
            Labels.Indexes(0).Name = "PrimaryKey"
            ' For example, the rows (CompanyNr 1, Type "A", Code "X1") and (2, "A", "X1") can both
            ' exist, but a second (1, "A", "X1") cannot.
            Labels.Indexes(0).Fields(0).Name = "CompanyNr"
            Labels.Indexes(0).Fields(1).Name = "Type"
            Labels.Indexes(0).Fields(2).Name = "Code"
            Labels.Indexes(0).PrimaryKey = True
            Labels.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
End Class
