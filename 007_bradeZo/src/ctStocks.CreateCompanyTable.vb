' Creates one company-database table, chosen by its name, through the BLLDF object. Each branch
' first calls a Make routine and then passes a definition to BLLDF.CreateTable. Most branches pass
' a definition named after the table. Many pass the shared tempComp instead, so the definition
' CreateTable receives is whatever that branch's Make routine has just run against. Only the
' Alternate Location branch goes further: it seeds the new table from MLI001 and drops a column
' from MLI004 with plain SQL, so those two tables must already exist.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports melraNo.mivelor_declares

Partial Public Class ctStocks
    ''' <summary>
    ''' Returns True only when a branch matched and its CreateTable call returned True, or when the
    ''' Alternate Location table was created and a later statement in that branch threw. A name that
    ''' matches no Case label runs no branch, so bReturn keeps its default and the caller gets
    ''' False. That is the same answer as a failed creation, so the caller cannot tell the two
    ''' apart. Labels are mostly table names, but a few differ from the Make routine they call.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
        ' Starts as False by Visual Basic default. Only the result of a CreateTable call assigns
        ' it in this function.
        Dim bReturn As Boolean
        ' Used only by the Alternate Location branch, which builds and runs two statements in
        ' turn.
        Dim sSQL As String

        ' Any exception from a Make call, CreateTable or ExecuteSQL ends up in the Catch, which
        ' writes it to the trace output.
        ' The function then returns whatever bReturn held at that point. That is False if the
        ' failure came before or inside CreateTable, and True if the table was created and a later
        ' statement threw.
        Try
            ' At most one branch runs per call. Each label occurs once, so the order of the cases
            ' does not change the outcome.
            Select Case sTable

                Case "MLCTF"
                    MakeMLCTF()
                    ' Every CreateTable and ExecuteSQL call in this function passes 1 as its first
                    ' argument.
                    bReturn = BLLDF.CreateTable(1, MLCTF)

                Case "ABC Codes 1"
                    MakeABCCodes1()
                    bReturn = BLLDF.CreateTable(1, ABCCodes1)

                ' CreateTable's result is stored, but the insert and the column drop below run
                ' whatever it returned. The ExecuteSQL results are not kept, so bReturn reflects
                ' only the table creation.
                Case "Alternate Location"
                    MakeATLocation()
                    bReturn = BLLDF.CreateTable(1, ATLocation)

                    ' INSERT ... SELECT matches columns by position, so the SELECT list must keep
                    ' the same order as the target list. For an MLI001 row with Artnum "A1" and
                    ' Artqtyonhand 12, this inserts Item "A1", Quantity 12, Location 1,
                    ' Artqtylastcou 0, Artqtyfreeze 0. Every existing item gets one row at
                    ' location 1.
                    sSQL = "INSERT INTO [Alternate Location] ( [Item], [Quantity], [Location], [Artqtylastcou], [Artqtyfreeze] ) "
                    sSQL = sSQL & "SELECT MLI001.[Artnum] AS [Item], MLI001.[Artqtyonhand] AS [Quantity], 1 AS [Location], 0 AS [Artqtylastcou], "
                    sSQL = sSQL & "0 AS [Artqtyfreeze] FROM MLI001;"
                    Call BLLDF.ExecuteSQL(1, sSQL)

                    ' Runs after the copy, which reads only MLI001, so dropping this column does
                    ' not affect the rows just inserted. If MLI004 has no TranLocBalance column,
                    ' this statement throws. The Alternate Location table and its copied rows then
                    ' stay in place, while the function still returns True.
                    sSQL = "ALTER TABLE MLI004 DROP COLUMN TranLocBalance;"
                    Call BLLDF.ExecuteSQL(1, sSQL)

                Case "ArtikelType"
                    MakeArtikelType()
                    bReturn = BLLDF.CreateTable(1, ArtikelType)

                Case "Deposit Codes"
                    MakeDepositCodes()
                    bReturn = BLLDF.CreateTable(1, DepositCodes)

                Case "DetailImpDef"
                    MakeDetailImpDef()
                    bReturn = BLLDF.CreateTable(1, DetailImpDef)

                Case "Formula"
                    MakeFormula()
                    bReturn = BLLDF.CreateTable(1, Formula)

                Case "HeaderImpDef"
                    MakeHeaderImpDef()
                    bReturn = BLLDF.CreateTable(1, HeaderImpDef)

                Case "Item Documents"
                    MakeItemDocuments()
                    bReturn = BLLDF.CreateTable(1, ItemDocuments)

                Case "Item Dossier"
                    MakeItemDossier()
                    bReturn = BLLDF.CreateTable(1, ItemDossier)

                Case "MLB002"
                    MakeMLB002()
                    bReturn = BLLDF.CreateTable(1, MLB002)

                Case "MLB003"
                    MakeMLB003()
                    bReturn = BLLDF.CreateTable(1, MLB003)

                Case "MLG004"
                    MakeMLG004()
                    bReturn = BLLDF.CreateTable(1, MLG004)

                ' The Alternate Location branch reads Artnum and Artqtyonhand from this table.
                ' MLI001 therefore has to be created before Alternate Location.
                Case "MLI001"
                    MakeMLI001()
                    bReturn = BLLDF.CreateTable(1, MLI001)

                Case "MLI002"
                    MakeMLI002()
                    bReturn = BLLDF.CreateTable(1, MLI002)

                Case "MLI003"
                    MakeMLI003()
                    bReturn = BLLDF.CreateTable(1, MLI003)

                ' The Alternate Location branch drops TranLocBalance from this table. That step
                ' assumes MLI004 already exists and still has that column.
                Case "MLI004"
                    MakeMLI004()
                    bReturn = BLLDF.CreateTable(1, MLI004)

                Case "MLI005"
                    MakeMLI005()
                    bReturn = BLLDF.CreateTable(1, MLI005)

                Case "MLI006"
                    MakeMLI006()
                    bReturn = BLLDF.CreateTable(1, MLI006)

                Case "MLI007"
                    MakeMLI007()
                    bReturn = BLLDF.CreateTable(1, MLI007)

                Case "MLI008"
                    MakeMLI008()
                    bReturn = BLLDF.CreateTable(1, MLI008)

                Case "MLI009"
                    MakeMLI009()
                    bReturn = BLLDF.CreateTable(1, MLI009)

                Case "MLI010"
                    MakeMLI010()
                    bReturn = BLLDF.CreateTable(1, MLI010)

                Case "MLI011"
                    MakeMLI011()
                    bReturn = BLLDF.CreateTable(1, MLI011)

                Case "MLI012"
                    MakeMLI012()
                    bReturn = BLLDF.CreateTable(1, MLI012)

                Case "MLI014"
                    MakeMLI014()
                    bReturn = BLLDF.CreateTable(1, MLI014)

                Case "MLI015"
                    MakeMLI015()
                    bReturn = BLLDF.CreateTable(1, MLI015)

                Case "MLI016"
                    MakeMLI016()
                    bReturn = BLLDF.CreateTable(1, MLI016)

                Case "MLI021"
                    MakeMLI021()
                    bReturn = BLLDF.CreateTable(1, MLI021)

                Case "MLI022"
                    MakeMLI022()
                    bReturn = BLLDF.CreateTable(1, MLI022)

                Case "MLIeGroup"
                    MakeMLIeGroup()
                    bReturn = BLLDF.CreateTable(1, MLIeGroup)

                Case "MLIeGroupLink"
                    MakeMLIeGroupLink()
                    bReturn = BLLDF.CreateTable(1, MLIeGroupLink)

                Case "OLI001"
                    MakeOLI001()
                    bReturn = BLLDF.CreateTable(1, OLI001)

                Case "Open Forms"
                    MakeOpenForms()
                    bReturn = BLLDF.CreateTable(1, OpenForms)

                Case "PO Deliveries"
                    MakePODeliveries()
                    bReturn = BLLDF.CreateTable(1, PODeliveries)

                Case "PO Delivery Details"
                    MakePODeliveryDetails()
                    bReturn = BLLDF.CreateTable(1, PODeliveryDetails)

                Case "Report Names"
                    MakeReportNames()
                    bReturn = BLLDF.CreateTable(1, ReportNames)

                Case "Reports"
                    MakeReports()
                    bReturn = BLLDF.CreateTable(1, Reports)

                Case "SerialNumber"
                    MakeSerialNumber()
                    bReturn = BLLDF.CreateTable(1, SerialNumber)

                Case "SetGroup"
                    MakeSetGroup()
                    bReturn = BLLDF.CreateTable(1, SetGroup)

                Case "Shipment Codes"
                    MakeShipmentCodes()
                    bReturn = BLLDF.CreateTable(1, ShipmentCodes)

                Case "SplitSchedule"
                    MakeSplitSchedule()
                    bReturn = BLLDF.CreateTable(1, SplitSchedule)

                Case "StandardText2"
                    MakeStandardText2()
                    bReturn = BLLDF.CreateTable(1, StandardText2)

                ' Visual Basic identifiers are not case-sensitive, so status here is the same
                ' member as Status.
                Case "Status"
                    MakeStatus()
                    bReturn = BLLDF.CreateTable(1, status)

                Case "Units"
                    MakeUnits()
                    bReturn = BLLDF.CreateTable(1, Units)

                Case "Wickart"
                    MakeWickart()
                    bReturn = BLLDF.CreateTable(1, Wickart)

                Case "UserDoc"
                    MakeUserDoc()
                    bReturn = BLLDF.CreateTable(1, UserDoc)

                Case "XMLCatalog"
                    MakeXMLCatalog()
                    bReturn = BLLDF.CreateTable(1, XMLCatalog)

                Case "MLOBJ01"
                    MakeMLOBJ01()
                    bReturn = BLLDF.CreateTable(1, MLOBJ01)

                Case "Object Documents"
                    MakeObjectDocuments()
                    bReturn = BLLDF.CreateTable(1, ObjectDocuments)

                Case "PriceHistory"
                    MakePriceHistory()
                    bReturn = BLLDF.CreateTable(1, PriceHistory)
                ' From here on, some cases sit directly after the previous one without a blank
                ' line. This has no effect on how Select Case matches.
                Case "DiscountLevel"
                    MakeDiscountLevel()
                    bReturn = BLLDF.CreateTable(1, DiscountLevel)
                Case "XMLISOCodes"
                    MakeXMLISOCodes()
                    bReturn = BLLDF.CreateTable(1, XMLISOCodes)
                Case "MLImport"
                    MakeMLImport()
                    bReturn = BLLDF.CreateTable(1, MLImport)
                ' The label, the Make routine name and the definition passed differ here. The
                ' caller must pass "PODocuments", and creation uses tempComp.
                Case "PODocuments"
                    POMakeDocuments()
                    bReturn = BLLDF.CreateTable(1, tempComp)
                ' The name differs from MLI004 only by its suffix. Select Case needs the full
                ' string, so "MLI004" alone never reaches this branch.
                Case "MLI004_DELETED"
                    MakeMLI004_DELETED()
                    bReturn = BLLDF.CreateTable(1, MLI004_DELETED)

                Case "MLISyncHist"
                    MakeMLISyncHist()
                    bReturn = BLLDF.CreateTable(1, MLISyncHist)

                Case "Log_MLI002"
                    MakeLog_MLI002()
                    bReturn = BLLDF.CreateTable(1, Log_MLI002)

                Case "MLIStandardText"
                    MakeMLIStandardText()
                    bReturn = BLLDF.CreateTable(1, MLIStandardText)

                Case "MLIebay"
                    MakeMLIebay()
                    bReturn = BLLDF.CreateTable(1, MLIebay)

                Case "MLIRicardo"
                    MakeMLIRicardo()
                    bReturn = BLLDF.CreateTable(1, MLIRicardo)

                Case "MLIEbayCategories"
                    MakeMLIEbayCategories()
                    bReturn = BLLDF.CreateTable(1, MLIEbayCategories)

                Case "MLIPrefix"
                    MakeMLIPrefix()
                    bReturn = BLLDF.CreateTable(1, MLIPrefix)

                Case "MLILinkSupplier"
                    MakeMLILinkSupplier()
                    bReturn = BLLDF.CreateTable(1, MLILinkSupplier)

                Case "MLIRicCategories"
                    MakeMLIRicCategories()
                    bReturn = BLLDF.CreateTable(1, MLIRicCategories)

                Case "MLIRicardoImage"
                    MakeMLIRicardoImage()
                    bReturn = BLLDF.CreateTable(1, MLIRicardoImage)

                Case "MLIebayImage"
                    MakeMLIebayImage()
                    bReturn = BLLDF.CreateTable(1, MLIebayImage)

                Case "MLILinkItems"
                    MakeMLILinkItems()
                    bReturn = BLLDF.CreateTable(1, MLILinkItems)

                Case "MLIBranch"
                    MakeMLIBranch()
                    bReturn = BLLDF.CreateTable(1, MLIBranch)

                Case "MLIPurchPrice"
                    MakeMLIPurchPrice()
                    bReturn = BLLDF.CreateTable(1, MLIPurchPrice)

                Case "MLIOptionalItems"
                    MakeMLIOptionalItems()
                    bReturn = BLLDF.CreateTable(1, MLIOptionalItems)

                ' STK_Com1 through STK_Com10 each run their own Make routine and then pass the
                ' shared tempComp. Each CreateTable must follow its own Make call directly.
                ' Otherwise the definition left by another Make routine that uses tempComp would
                ' be created instead.
                Case "STK_Com1"
                    MakeSTK_Com1()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com2"
                    MakeSTK_Com2()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com3"
                    MakeSTK_Com3()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com4"
                    MakeSTK_Com4()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com5"
                    MakeSTK_Com5()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com6"
                    MakeSTK_Com6()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com7"
                    MakeSTK_Com7()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com8"
                    MakeSTK_Com8()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com9"
                    MakeSTK_Com9()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "STK_Com10"
                    MakeSTK_Com10()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' This branch and the others that pass tempComp depend on the Make call just above
                ' having run first. A new case that uses tempComp must keep that same two-step
                ' order.
                Case "MLICICategoriesP"
                    MakeMLICICategoriesP()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLICICategoriesC"
                    MakeMLICICategoriesC()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIImages"
                    MakeMLIImages()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIMainLinkCpyItem"
                    MakeMLIMainLinkCpyItem()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLI007_Options"
                    MakeMLI007_Options()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIAttributeSet"
                    MakeMLIAttributeSet()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIMoreOptions"
                    MakeMLIMoreOptions()
                    bReturn = BLLDF.CreateTable(1, tempComp)
                ' No blank line separates this case from the previous one. It still matches only
                ' "MLIAttributeTree"; "MLIAttributeTreeRoom" below is a separate label.
                Case "MLIAttributeTree"
                    MakeMLIAttributeTree()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIAttributeTreeRoom"
                    MakeMLIAttributeTreeRoom()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLICatDeleted"
                    MakeMLICatDeleted()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' This case and the three that follow pass their own named definitions rather than
                ' tempComp.
                Case "MLIMaterial"
                    MakeMLIMaterial()
                    bReturn = BLLDF.CreateTable(1, MLIMaterial)

                Case "MLIMaterialGroup"
                    MakeMLIMaterialGroup()
                    bReturn = BLLDF.CreateTable(1, MLIMaterialGroup)

                Case "MLISynchTrg"
                    MakeMLISynchTrg()
                    bReturn = BLLDF.CreateTable(1, MLISynchTrg)

                Case "MLIQSLevel"
                    MakeMLIQSLevel()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' The label ends in S but the routine called does not. Callers must pass
                ' "MLIMachineS" to reach this branch.
                Case "MLIMachineS"
                    MakeMLIMachine()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIManpower"
                    MakeMLIManpower()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIInterneOperationen"
                    MakeMLIInterneOperationen()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIEOVerfahren1"
                    MakeMLIEOVerfahren1()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIEOVerfahren2"
                    MakeMLIEOVerfahren2()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIEOPostkosten"
                    MakeMLIEOPostkosten()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIEOAbdecken"
                    MakeMLIEOAbdecken()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIEOSchliffbild"
                    MakeMLIEOSchliffbild()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIExterneOperationen"
                    MakeMLIExterneOperationen()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' The label is spelled "Arbeitsplan" while the routine is MakeMLIArtbeitsplan.
                ' Callers must use the label's spelling.
                Case "MLIArbeitsplan"
                    MakeMLIArtbeitsplan()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' Same spelling split as the previous case. The label "MLIArbeitsplanDetails"
                ' reaches MakeMLIArtbeitsplanDetails.
                Case "MLIArbeitsplanDetails"
                    MakeMLIArtbeitsplanDetails()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIArbeitsplanDocuments"
                    MakeMLIArbeitsplanDocuments()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIOperationList"
                    MakeMLIOperationList()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' The five cases from here to MLI023 pass named definitions. The Excel, Galaxus
                ' and price cases after them return to tempComp.
                Case "MLIDiscountGroup"
                    MakeMLIDiscountGroup()
                    bReturn = BLLDF.CreateTable(1, MLIDiscountGroup)

                Case "MLIDiscGroupLink"
                    MakeMLIDiscGroupLink()
                    bReturn = BLLDF.CreateTable(1, MLIDiscGroupLink)

                Case "MLIDiscLevels"
                    MakeMLIDiscLevels()
                    bReturn = BLLDF.CreateTable(1, MLIDiscLevels)

                Case "MLIArtGroup"
                    MakeMLIArtGroup()
                    bReturn = BLLDF.CreateTable(1, MLIArtGroup)

                Case "MLIDetChaHis"
                    MakeMLIDetChaHis()
                    bReturn = BLLDF.CreateTable(1, MLIDetChaHis)

                Case "MLI023"
                    MakeMLI023()
                    bReturn = BLLDF.CreateTable(1, MLI023)

                Case "MLIExportXLSTemplate"
                    MakeMLIExportXLSTemplate()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIImportXLSHist"
                    MakeMLIImportXLSHist()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIGalaxusCategories"
                    MakeMLIGalaxusCategories()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLINotDiscItems"
                    MakeMLINotDiscItems()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLICustPrice"
                    MakeMLICustPrice()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                Case "MLIMain_SubCatLink"
                    MakeMLIMain_SubCatLink()
                    bReturn = BLLDF.CreateTable(1, tempComp)

                ' The label "AltLocation_Deactivate" calls MakeAltLocDeactivate. Despite the
                ' similar name, this branch does not run the Alternate Location SQL; it only
                ' creates the table from tempComp.
                Case "AltLocation_Deactivate"
                    MakeAltLocDeactivate()

                    bReturn = BLLDF.CreateTable(1, tempComp)
            End Select
        Catch ex As Exception
            ' TraceError hands the text to the configured trace listeners. The text holds the
            ' requested name and ex.ToString(), which includes the exception type, message and
            ' stack trace. Nothing is rethrown, so the caller sees only the Boolean below.
            System.Diagnostics.Trace.TraceError("CreateCompanyTable(" & sTable & "): " & ex.ToString())
        End Try

        ' Reached both after a normal branch and after the Catch. The value returned depends on
        ' where a failure happened, as the comment above the Try explains.
        Return bReturn
    End Function

End Class
