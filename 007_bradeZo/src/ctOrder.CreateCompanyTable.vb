' Creates one company table on request: CreateCompanyTable matches the requested table name
' against a fixed list of case labels, calls the matching Make routine, passes company and
' tempComp to BLLDF.CreateTable, and returns the Boolean that call reports. Each Make routine
' replaces tempComp's Fields and Indexes arrays, sets the table name, and sets each column's name,
' type and, for adWChar columns, length. Where a routine has a key, it marks one primary-key
' column and sets SetDefault to False. Every Make routine overwrites the single tempComp
' definition, so a Make call must come directly before its CreateTable call with no other Make
' call in between. The MLODiscountGroup table is also filled from MLI007 after it is created.
Option Strict Off
Option Explicit On

Imports melraNo
Imports melraNo.innGlobal
Imports melraNo.SystemFolder
Imports melraNo.DBConnector
Imports System.Data.SqlClient

Imports bradeZo.ctBaseClass

Partial Public Class ctOrder

    ''' <summary>
    ''' Matches ADO's DataTypeEnum value for long, variable-length Unicode text. It is declared here
    ''' for MLOEMT.Content, the only column in this file that has no Len.
    ''' </summary>
    Private Const adLongVarWChar As Integer = 203

    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        ' Errors inside a Make routine are absorbed by that routine's own On Error Resume Next and
        ' never reach this handler. Errors raised by BLLDF.CreateTable or BLLDF.ExecuteSQL jump to
        ' CreateCompanyTable_Error.
        On Error GoTo CreateCompanyTable_Error
        ' A name that matches no case label runs no branch, so the function returns its default,
        ' False, and nothing is created.
        Select Case sTable
            ' Every case follows the same two steps: the Make routine fills tempComp, then
            ' CreateTable builds the table from it. Reversing them would create the table from
            ' whatever the previous request left in tempComp.
            Case "ABC Codes 2"
                Call MakeABCCodes2()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                ' Leaving here has the same effect as falling through End Select to the Exit
                ' Function further down. In both cases the error label is skipped.
                Exit Function

            Case "DocumentType"
                Call MakeDocumentType()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ArtikelType"
                Call MakeArtikelType()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "BESR Records"
                Call MakeBESRRecords()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Boni"
                Call MakeBoni()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "CampingPlaces"
                Call MakeCampingPlaces()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Conditions"
                Call MakeConditions()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "CustDocument"
                Call MakeCustDocument()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Customer Budget"
                Call MakeCustomerBudget()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "DefectiveHeader"
                Call MakeDefectiveHeader()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "DefectiveItem"
                Call MakeDefectiveItem()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Deliveries"
                Call MakeDeliveries()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "DeliveryLocation"
                Call MakeDeliveryLocation()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Delivery Details"
                Call MakeDeliveryDetails()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Deposit Codes"
                Call MakeDepositCodes()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Dossier"
                Call MakeDossier()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Frutt Info2"
                Call MakeFruttInfo2()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Frutt Info2 Split"
                Call MakeFruttInfo2Split()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ItemPurPrice"
                Call MakeItemPurPrice()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLB002"
                Call MakeMLB002()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLB003"
                Call MakeMLB003()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLC001"
                Call MakeMLC001()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLCTF"
                Call MakeMLCTF()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLG004"
                Call MakeMLG004()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLI021"
                Call MakeMLI021()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLI022"
                Call MakeMLI022()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO001"
                Call MakeMLO001()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO002"
                Call MakeMLO002()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO002A"
                Call MakeMLO002A()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO003"
                Call MakeMLO003()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO003A"
                Call MakeMLO003A()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLO003SET"
                Call MakeMLO003SET()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ObjectInfo"
                Call MakeObjectInfo()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            ' Labels must be passed exactly as written, spaces included. For example, "Order
            ' Sizes" matches this case, but "OrderSizes" matches nothing and returns False.
            Case "Order Sizes"
                Call MakeOrderSizes()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "OrderBacklog"
                Call MakeOrderBacklog()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ReplaceVAT"
                Call MakeReplaceVAT()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Report Names"
                Call MakeReportNames()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Reports"
                Call MakeReports()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Salesmen"
                Call MakeSalesmen()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Branches"
                Call MakeBranches()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "SerialNumber"
                Call MakeSerialNumber()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Shipment Codes"
                Call MakeShipmentCodes()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Single Invoice"
                Call MakeSingleInvoice()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Single Invoice Details"
                Call MakeSingleInvoiceDetails()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "SplitSchedule"
                Call MakeSplitSchedule()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "StandardText1"
                Call MakeStandardText1()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            ' VB identifiers are case-insensitive, so Makestatus binds to the routine whatever its
            ' declared casing.
            Case "Status"
                Call Makestatus()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Units"
                Call MakeUnits()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wickart"
                Call MakeWickart()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnmobil Ist Zustand"
                Call MakeWohnmobilIstZustand()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwa IstZust"
                Call MakeWohnwaIstZust()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwa IstZust2"
                Call MakeWohnwaIstZust2()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwa IstZust3"
                Call MakeWohnwaIstZust3()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwagen Schutzdach"
                Call MakeWohnwagenSchutzdach()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwagen Schutzdach2"
                Call MakeWohnwagenSchutzdach2()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Wohnwagen Schutzdach3"
                Call MakeWohnwagenSchutzdach3()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "WWBezeichnung"
                Call MakeWWBezeichnung()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "WWForm"
                Call MakeWWForm()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "WWKaminTyp"
                Call MakeWWKaminTyp()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "WWMarke"
                Call MakeWWMarke()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "WWTyp"
                Call MakeWWTyp()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Zelt Ist Zust"
                Call MakeZeltIstZust()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Akonto"
                Call MakeAkonto()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "UserDoc"
                Call MakeUserDoc()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "OrderType"
                Call MakeOrderType()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "DeliveryCondition"
                Call MakeDeliveryCondition()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLOBJ01"
                Call MakeMLOBJ01()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "Object Documents"
                Call MakeObjectDocuments()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "MLA007"
                Call MakeMLA007()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ProjectInfo"
                Call MakeProjectInfo()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ProjectInfoUpdate"
                Call MakeProjectInfoUpdate()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "ProjectInfoDocument"
                Call MakeProjectInfoDocument()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            ' The label and the routine name match here. The next case breaks that pattern.
            Case "MLObjects" '25.08.2005
                Call MakeMLObjects()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            Case "OrderDocuments"
                ' This case calls OrderMakeDocuments, not a Make-prefixed routine, so a search for
                ' Make* will not find the definition behind "OrderDocuments".
                Call OrderMakeDocuments()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                Exit Function

            ' From here on, the cases have no Exit Function. After the assignment, control falls
            ' to End Select and then to the Exit Function below, so the result is the same.
            Case "ORD_Com1"
                Call MakeORD_Com1()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com2"
                Call MakeORD_Com2()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com3"
                Call MakeORD_Com3()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com4"
                Call MakeORD_Com4()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com5"
                Call MakeORD_Com5()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com6"
                Call MakeORD_Com6()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com7"
                Call MakeORD_Com7()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com8"
                Call MakeORD_Com8()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com9"
                Call MakeORD_Com9()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "ORD_Com10"
                Call MakeORD_Com10()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLOUndoInvoices"
                Call MakeMLOUndoInvoices()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "Log_MLO002"
                Call MakeLog_MLO002()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLO002Config"
                Call MakeMLO002Config()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLO003Config"
                Call MakeMLO003Config()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLCArtnum"
                Call MakeMLCArtnum()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLODiscountGroup"
                ' The label is "MLODiscountGroup", but the routine is MakeDiscountGroup.
                Call MakeDiscountGroup()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)
                ' Seeding is skipped when creation failed, so the INSERT below never runs against
                ' a table that CreateTable did not report as created.
                If CreateCompanyTable = False Then Exit Function
                Dim sSQL As String = ""
                ' Each MLI007 row produces one MLODiscountGroup row, copying Grpnum and Grpdesc1
                ' and setting Disclevel to the text '1' and Discount to 0. For example, 12 groups
                ' in MLI007 give 12 rows, each at level '1' with no discount.
                sSQL = "INSERT INTO [MLODiscountGroup] ( [Grpnum], [Grpdesc1], [Disclevel], [Discount] ) "
                sSQL = sSQL & "SELECT MLI007.[Grpnum] AS [Grpnum], MLI007.[Grpdesc1] AS [Grpdesc1], '1' AS [Disclevel], 0 AS [Discount] FROM MLI007 "
                ' ExecuteSQL's return value is not checked, so the function's result reflects only
                ' the table creation. An error raised by this call jumps to the label after
                ' CreateCompanyTable has already been set.
                Call BLLDF.ExecuteSQL(company, sSQL)

            Case "MLOEMT"
                Call MakeMLOEMT()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLCDiscounts"
                Call MakeMLCDiscounts()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKA"
                Call MakeMLONAKA()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKAT"
                Call MakeMLONAKAT()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKAM"
                Call MakeMLONAKAM()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKAW_H"
                Call MakeMLONAKAW_H()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKAW_D"
                Call MakeMLONAKAW_D()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLOTempWebAddress"
                Call MakeMLOTempWebAddress()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "Packing"
                Call MakePacking()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "Packing Details"
                Call MakePackingDetails()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLD005_WBooking"
                Call MakeMLD005_WBooking()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLO003Discount"
                Call MakeMLO003Discount()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLONAKAStatus"
                Call MakeMLONAKAStatus()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

            Case "MLOAkontoSettings"
                Call MakeMLOAkontoSettings()
                CreateCompanyTable = BLLDF.CreateTable(company, tempComp)

        End Select

        ' This line is reached after any case from ORD_Com1 onward and when no case matches. It
        ' keeps normal completion from running into the error label.
        Exit Function

' The label does nothing, so the function ends with whatever value it already holds. That is False
' if the error came before the CreateTable result was assigned. In the MLODiscountGroup case, it
' is the creation result if the error came from the INSERT.
CreateCompanyTable_Error:

    End Function
    'MakeCompTable        (ok)
    Private Sub MakeMLCArtnum()
        ' Any failing assignment below is skipped and the routine continues, so CreateTable can
        ' receive a partly filled definition without any error surfacing.
        On Error Resume Next
        ' ReDim without Preserve replaces the previous table's arrays. An upper bound of 2 gives
        ' slots 0 to 2, which are the three columns Cusnum, Artnum and Artnumcus.
        ReDim tempComp.Fields(2)
        ' One index with one key column is allocated here, but its name and PrimaryKey are never
        ' set in this routine.
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        ' SetDefault is not assigned in this routine, so tempComp keeps whatever SetDefault value
        ' the previous Make routine left.
        tempComp.Name = "MLCArtnum"

        tempComp.Fields(0).Name = "Cusnum"
        ' Cusnum is given no Len. Only the adWChar columns in this routine carry a length.
        tempComp.Fields(0).Type = 3

        tempComp.Fields(1).Name = "Artnum"
        ' Artnum and Artnumcus share the width of 30 characters.
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 30

        tempComp.Fields(2).Name = "Artnumcus"
        tempComp.Fields(2).Type = adWChar
        tempComp.Fields(2).Len = 30

    End Sub

    ''' <summary>
    ''' Defines two text columns of 250 characters each. The first column, Orhfield, is the sole
    ''' primary-key column, so each Orhfield value can appear only once.
    ''' </summary>
    Private Sub MakeMLO002Config()
        On Error Resume Next
        ' An upper bound of 1 means two columns, in slots 0 and 1.
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "MLO002Config"

        tempComp.Fields(0).Name = "Orhfield"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 250

        tempComp.Fields(1).Name = "Importfield"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 250

        ' The single index has the name "PrimaryKey" and one key column, matching the single-slot
        ' Fields array allocated above.
        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Orhfield"
        tempComp.Indexes(0).PrimaryKey = True

        ' SetDefault is explicitly cleared here, unlike in MakeMLCArtnum, so this table does not
        ' inherit the value from an earlier request.
        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Has the same layout as MakeMLO002Config. Only the table name and the key column, Ordfield,
    ''' differ, so a change to one layout usually needs the same change in the other.
    ''' </summary>
    Private Sub MakeMLO003Config()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "MLO003Config"

        ' Ordfield is the key, so each Ordfield value can appear only once in MLO003Config.
        tempComp.Fields(0).Name = "Ordfield"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 250

        tempComp.Fields(1).Name = "Importfield"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 250

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Ordfield"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines three columns: Nr, which has AuotoInc set and is also the primary key, Name at 100
    ''' characters, and Content as long Unicode text.
    ''' </summary>
    Private Sub MakeMLOEMT()
        On Error Resume Next
        ReDim tempComp.Fields(2)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "MLOEMT"

        tempComp.Fields(0).Name = "Nr"
        tempComp.Fields(0).Type = 3
        ' AuotoInc is set only on Nr in this file. Nr also carries the primary key below, so key
        ' values come from that setting and not from the caller.
        tempComp.Fields(0).AuotoInc = True

        tempComp.Fields(1).Name = "Name"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 100

        tempComp.Fields(2).Name = "Content"
        ' Content is typed with the local adLongVarWChar constant and gets no Len. Every other
        ' text column in this file is fixed-width adWChar with an explicit length.
        tempComp.Fields(2).Type = adLongVarWChar

        tempComp.Indexes(0).Name = "PrimaryKey"
        ' The key column name must match Fields(0).Name exactly. If the spellings differ, the
        ' index refers to a column that does not exist.
        tempComp.Indexes(0).Fields(0).Name = "Nr"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines a Code column of 50 characters as the sole primary key and a Text column of 150
    ''' characters. The ORD_Com2 and ORD_Com3 routines repeat this layout under their own table
    ''' names.
    ''' </summary>
    Private Sub MakeORD_Com1()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "ORD_Com1"

        ' Code is both the first column and the key, so duplicate codes cannot be stored in
        ' ORD_Com1.
        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50

        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Identical to MakeORD_Com1 except for the table name. A change to the shared Code and Text
    ''' layout has to be made in each of these routines.
    ''' </summary>
    Private Sub MakeORD_Com2()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "ORD_Com2"

        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50

        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True

        tempComp.SetDefault = False

    End Sub

    ''' <summary>
    ''' Identical to MakeORD_Com1 except for the table name "ORD_Com3". It uses the same
    ''' 50-character Code key and 150-character Text column.
    ''' </summary>
    Private Sub MakeORD_Com3()
        On Error Resume Next
        ReDim tempComp.Fields(1)
        ReDim tempComp.Indexes(0)
        ReDim tempComp.Indexes(0).Fields(0)
        tempComp.Name = "ORD_Com3"

        tempComp.Fields(0).Name = "Code"
        tempComp.Fields(0).Type = adWChar
        tempComp.Fields(0).Len = 50

        tempComp.Fields(1).Name = "Text"
        tempComp.Fields(1).Type = adWChar
        tempComp.Fields(1).Len = 150

        tempComp.Indexes(0).Name = "PrimaryKey"
        tempComp.Indexes(0).Fields(0).Name = "Code"
        tempComp.Indexes(0).PrimaryKey = True

        ' Clearing SetDefault here, as in the other keyed routines, keeps an earlier table's
        ' setting from carrying over into ORD_Com3.
        tempComp.SetDefault = False

    End Sub

End Class
