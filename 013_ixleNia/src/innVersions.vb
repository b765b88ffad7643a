''' <summary>
''' Holds a flat set of independent switches and a few text values on one object that also carries
''' whatever innDatabase provides. Every member is an auto-implemented property with its own backing
''' field and no setter logic, so no property reads, validates or changes another. On construction
''' every Boolean starts False and every String starts Nothing, except g_bGL1ModOK, whose
''' initializer makes it True. Callers set the values after creating the object, and until then a
''' reader sees those defaults.
''' </summary>
Public Class innVersions
    Inherits innDatabase
    Property g_bAlsavik As Boolean

    Property g_bPrunkstueck As Boolean

    Property g_bLorvaria As Boolean

    Property g_bTalnoRen As Boolean

    Property g_bMRE As Boolean

    Property g_bHubspot As Boolean

    Property g_bMailChimp As Boolean

    Property g_b3CX As Boolean

    Property g_bTobit As Boolean

    Property g_bWebPanel As Boolean

    Property g_bCytabex As Boolean

    Property g_bDeveloper As Boolean

    Property g_bSpiriBranch As Boolean

    Property g_bMalerei As Boolean

    Property g_bDMS As Boolean

    Property g_bZenmerex As Boolean

    Property g_bLinkDB As Boolean

    Property g_bWebpopImport As Boolean

    Property g_bBetreutes As Boolean

    Property g_bGroupon As Boolean

    Property g_bRicardo As Boolean

    Property g_beBay As Boolean

    Property g_bZalleRel As Boolean

    Property g_bBackupDatase As Boolean

    Property g_bPH As Boolean

    ''' <summary>
    ''' g_bV6 and g_bVersion7 are unrelated properties, so both, either or neither can be True at
    ''' once, and nothing here limits them to a single version.
    ''' </summary>
    Property g_bVersion7 As Boolean

    Property g_bActum As Boolean

    Property g_bClub As Boolean

    Property g_bPOS As Boolean

    Property g_bSubCon As Boolean

    Property g_bNEWPO As Boolean

    Property g_bV6 As Boolean

    Property g_bFixedAssets As Boolean

    Property g_bSalary As Boolean

    ''' <summary>
    ''' g_bGL starts False while g_bGL1ModOK starts True, so a new instance reports these two
    ''' differently until one of them is set.
    ''' </summary>
    Property g_bGL As Boolean

    Property g_bAP As Boolean

    Property g_bAR As Boolean

    Property g_bObject As Boolean

    Property g_bService As Boolean

    Property g_bOrder As Boolean

    Property g_bStocks As Boolean

    Property g_bCRM As Boolean

    Property g_bDrabeVo As Boolean

    Property g_bSPFOrder As Boolean

    Property g_bFreetext As Boolean

    Property g_bQtyValidation As Boolean

    Property g_bOrderConfirmationDate As Boolean

    Property g_bDocumentType As Boolean

    Property g_bXMLExport As Boolean

    ''' <summary>
    ''' This property is separate from g_bProjectInformation, and setting one never updates the
    ''' other.
    ''' </summary>
    Property g_bLoadProjectInfoFlag As Boolean

    Property g_bProjectInformation As Boolean

    Property g_bProFormaInvoice As Boolean

    Property g_bExtendedPurchaseCopy As Boolean

    Property g_bCallingOrderFlag As Boolean

    Property g_bUseBranchCodes As Boolean

    Property g_bSalesmanControl As Boolean

    Property g_bEditStatus70 As Boolean

    Property g_bGarvenexTurnoverlist As Boolean

    Property g_bEnclosureTM As Boolean

    Property g_bSubscription As Boolean

    Property g_bAkonto As Boolean

    Property g_bSetInfo As Boolean

    Property g_bSellPriceinFCFlag As Boolean

    Property g_bSalesmanStatistic As Boolean

    Property g_bAlvodorOK As Boolean

    Property g_bRenrolorOK As Boolean

    Property g_bBrisaZa As Boolean

    Property g_bGenesis As Boolean

    Property g_bDossierOK As Boolean

    Property g_bSolTopSet As Boolean

    Property g_bColored As Boolean

    Property g_bCADOK As Boolean

    Property g_bPULS As Boolean

    ''' <summary>
    ''' This flag and g_bLanlera have separate backing fields. Setting one leaves the other
    ''' unchanged.
    ''' </summary>
    Property g_bBraleno As Boolean

    Property g_bBudgetByCustomerOK As Boolean

    Property g_bBudgetBySalesmanOK As Boolean

    Property g_bNewStatisticsOK As Boolean

    Property g_bAltLocationsOK As Boolean

    Property g_bSizeOK As Boolean

    ''' <summary>
    ''' This value starts as Nothing rather than an empty string, so code that reads it before it is
    ''' assigned should allow for Nothing. The same holds for sUser and sLICNr.
    ''' </summary>
    Property g_sAppTitle As String

    ''' <summary>
    ''' g_bNetFlag and bNetFlag are two properties with their own storage, so a value written to one
    ''' is not seen through the other.
    ''' </summary>
    Property g_bNetFlag As Boolean

    Property bLite As Boolean

    Property bDemoFlag As Boolean

    Property bNetFlag As Boolean

    Property bGermanyFlag As Boolean

    ''' <summary>
    ''' Setting g_bSPF does not change g_bSPFOrder or g_bUpdateSPFAddress, and each keeps its own
    ''' value.
    ''' </summary>
    Property g_bSPF As Boolean

    Property sUser As String

    Property sLICNr As String

    Property g_bDuplicated_addresses As Boolean

    Property g_bShow_children_and_parents_addresses As Boolean

    Property g_bUpdateSPFAddress As Boolean

    Property g_bShowStatistikButton As Boolean

    Property g_bEvnora As Boolean

    Property g_bSigner As Boolean

    Property g_bObjektManagement As Boolean

    Property g_bShowCRLF As Boolean

    Property bTimeManagementOK As Boolean

    Property g_bTAPI As Boolean

    Property g_bPrirevia As Boolean

    Property g_bCCCOFlag As Boolean

    Property g_bLanlera As Boolean

    Property g_bWebshop As Boolean

    Property g_bSinglePaymentBooking As Boolean

    Property g_bAgedOPList As Boolean

    ''' <summary>
    ''' This property is independent of bLite, and both start False.
    ''' </summary>
    Property bFinancialLite As Boolean

    Property g_bElvomex As Boolean

    ' The G/L module is the financial program's own: its account lookups and checks read this.
    Property g_bGL1ModOK As Boolean = True

End Class
