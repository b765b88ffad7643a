' Keeps a set of settings and flags for the contact, address, import, language-file and
' serial-port parts of the program. Each value sits in a private field and is exposed through a
' read/write property that returns or assigns it with no checks or conversion. Because the class
' inherits CRMGlobalConstants, one instance gives callers both these values and whatever the base
' class defines. The fields are instance members, not Shared, so parts of the program see each
' other's values only if they use the same object. Nothing enforces an order of calls, and a
' property read before any assignment returns its field's default.
Imports Microsoft.VisualBasic
Imports mivelor
Public Class CRMGlobalVars
       Inherits CRMGlobalConstants


       ''' <summary>
       ''' Dim at class level makes each field Private, so other code reaches these values only
       ''' through the matching property further down.
       ''' </summary>
       Dim g_sForSortSQL1 As String

       Dim sDefCusAdrsGrp1 As String
       Dim sDefSupAdrsGrp1 As String
       ''' <summary>
       ''' Boolean fields start as False until a setter runs, so a flag that was never set reads as
       ''' off.
       ''' </summary>
       Dim bNewFlag1 As Boolean
       Dim bAdding1 As Boolean
       ''' <summary>
       ''' This is the only field given a starting value: g_sTempAdrs returns an empty string before
       ''' its first assignment, while every other String field here returns Nothing, so callers
       ''' testing those must allow for Nothing.
       ''' </summary>
       Dim g_sTempAdrs1 As String = String.Empty
       Dim bOutlookOK1 As Boolean
       Dim sAdrsCategory1 As String
       Dim sConsCategory1 As String
       Dim sDefDocFolder1 As String
       Dim sDefTempfolder1 As String
       ''' <summary>
       ''' The five serial-port settings are kept as text, not numbers; nothing here parses or
       ''' limits them, so code that converts them must handle text that is not a valid port
       ''' setting.
       ''' </summary>
       Dim sCommPorts1 As String
       Dim sBaudRates1 As String
       Dim sParity1 As String
       Dim sDataBits1 As String
       Dim sStopBits1 As String
       Dim bFileCopyOnly1 As Boolean
       Dim bContactsNew1 As Boolean
       Dim bAdrsSetDuplicatesClose1 As Boolean
       Dim bApplyDuplicates1 As Boolean

       Dim g_sFrmLngFile1 As String
       Dim g_sRepLngFile1 As String
       Dim sButton1 As String
       Dim sMLA001Imp As String 'Import
       Dim sMLA001Dup As String 'Duplicates
       Dim sMLA001Man As String 'Manual Import

       ''' <summary>
       ''' Along with the three fields above, the property that exposes this one drops the leading
       ''' "s" from its name (MLA001ImpTemp), so searches by property name will not find the field.
       ''' </summary>
       Dim sMLA001ImpTemp As String 'Import Template

       Dim bImport As Boolean
       ''' <summary>
       ''' An Integer that reads as 0 until a caller sets it.
       ''' </summary>
       Dim nSelectNr As Integer
       Dim sImportFile As String
       ''' <summary>
       ''' Declared as Boolean despite its prefix, and its property g_sImportError is Boolean too,
       ''' so it holds True or False and starts as False.
       ''' </summary>
       Dim sImportError As Boolean
       Dim sImportMessage As String
       Dim bMore As Boolean
       Dim bReadExcel As Boolean

       Dim bImportLicense As Boolean
       Dim bTitleSaluLincense As Boolean

       Dim g_sSQLContacts1 As String

       ''' <summary>
       ''' The text is stored and handed back unchanged; it is not validated or run here, so
       ''' whatever a caller assigns is exactly what a later reader receives.
       ''' </summary>
       Public Property g_sSQLContacts() As String
           Get
               Return (g_sSQLContacts1)
           End Get
           Set(ByVal value As String)
               g_sSQLContacts1 = value
           End Set
       End Property

       Public Property g_bTitleSaluLincense() As Boolean
           Get
               Return (bTitleSaluLincense)
           End Get
           Set(ByVal value As Boolean)
               bTitleSaluLincense = value
           End Set
       End Property

       Public Property g_bImportLicense() As Boolean
           Get
               Return bImportLicense
           End Get
           Set(ByVal Value As Boolean)
               bImportLicense = Value
           End Set
       End Property
       Public Property g_bReadExcel() As Boolean
           Get
               Return bReadExcel
           End Get
           Set(ByVal Value As Boolean)
               bReadExcel = Value
           End Set
       End Property

       Public Property g_bMore() As Boolean
           Get
               Return (bMore)
           End Get
           Set(ByVal value As Boolean)
               bMore = value
           End Set
       End Property

       Public Property g_sImportMessage() As String
           Get
               Return (sImportMessage)
           End Get
           Set(ByVal value As String)
               sImportMessage = value
           End Set
       End Property
       ''' <summary>
       ''' The getter and setter pass the Boolean straight through, so an import error stays flagged
       ''' until some caller sets it back to False.
       ''' </summary>
       Public Property g_sImportError() As Boolean
           Get
               Return (sImportError)
           End Get
           Set(ByVal value As Boolean)
               sImportError = value
           End Set
       End Property

       ''' <summary>
       ''' The file name is kept exactly as assigned, with no check that the file exists.
       ''' </summary>
       Public Property g_sImportFile() As String
           Get
               Return (sImportFile)
           End Get
           Set(ByVal value As String)
               sImportFile = value
           End Set
       End Property

       ''' <summary>
       ''' Any Integer is accepted, including zero and negative values, since the setter has no
       ''' range check.
       ''' </summary>
       Public Property g_nSelectNr() As Integer
           Get
               Return (nSelectNr)
           End Get
           Set(ByVal value As Integer)
               nSelectNr = value
           End Set
       End Property

       Public Property g_bImport() As Boolean
           Get
               Return (bImport)
           End Get
           Set(ByVal value As Boolean)
               bImport = value
           End Set
       End Property

       Public Property MLA001ImpTemp() As String
           Get
               Return sMLA001ImpTemp
           End Get
           Set(ByVal value As String)
               sMLA001ImpTemp = value
           End Set
       End Property
       Public Property MLA001Man() As String
           Get
               Return (sMLA001Man)
           End Get
           Set(ByVal value As String)
               sMLA001Man = value
           End Set
       End Property

       Public Property MLA001Dup() As String
           Get
               Return (sMLA001Dup)
           End Get
           Set(ByVal value As String)
               sMLA001Dup = value
           End Set
       End Property

       Public Property MLA001Imp() As String
           Get
               Return (sMLA001Imp)
           End Get
           Set(ByVal value As String)
               sMLA001Imp = value
           End Set
       End Property

       Public Property sButton() As String
           Get
               Return (sButton1)
           End Get
           Set(ByVal value As String)
               sButton1 = value
           End Set
       End Property

       ''' <summary>
       ''' The property name adds "CRM" and drops the trailing "1" of its field g_sFrmLngFile1, so
       ''' the two names differ more than in most pairs here.
       ''' </summary>
       Public Property g_sCRMFrmLngFile() As String
           Get
               Return (g_sFrmLngFile1)
           End Get
           Set(ByVal value As String)
               g_sFrmLngFile1 = value
           End Set
       End Property

       ''' <summary>
       ''' Paired with g_sCRMFrmLngFile above and built the same way, reading and writing
       ''' g_sRepLngFile1.
       ''' </summary>
       Public Property g_sCRMRepLngFile() As String
           Get
               Return (g_sRepLngFile1)
           End Get
           Set(ByVal value As String)
               g_sRepLngFile1 = value
           End Set
       End Property

       Public Property bApplyDuplicates() As Boolean
           Get
               Return (bApplyDuplicates1)
           End Get
           Set(ByVal value As Boolean)
               bApplyDuplicates1 = value
           End Set
       End Property

       Public Property bAdrsSetDuplicatesClose() As Boolean
           Get
               Return (bAdrsSetDuplicatesClose1)
           End Get
           Set(ByVal value As Boolean)
               bAdrsSetDuplicatesClose1 = value
           End Set
       End Property

       Public Property bContactsNew() As Boolean
           Get
               Return (bContactsNew1)
           End Get
           Set(ByVal value As Boolean)
               bContactsNew1 = value
           End Set
       End Property

       ''' <summary>
       ''' Starts as Nothing, unlike g_sTempAdrs, so a caller joining it into other text before
       ''' assignment gets Nothing rather than an empty string.
       ''' </summary>
       Public Property g_sForSortSQL() As String
           Get
               Return (g_sForSortSQL1)
           End Get
           Set(ByVal value As String)
               g_sForSortSQL1 = value
           End Set
       End Property

       ''' <summary>
       ''' The customer and supplier defaults are separate fields, so setting one leaves the other
       ''' unchanged.
       ''' </summary>
       Public Property sDefCusAdrsGrp() As String
           Get
               Return (sDefCusAdrsGrp1)
           End Get
           Set(ByVal value As String)
               sDefCusAdrsGrp1 = value
           End Set
       End Property

       Public Property sDefSupAdrsGrp() As String
           Get
               Return (sDefSupAdrsGrp1)
           End Get
           Set(ByVal value As String)
               sDefSupAdrsGrp1 = value
           End Set
       End Property


       Public Property bNewFlag() As Boolean
           Get
               Return (bNewFlag1)
           End Get
           Set(ByVal value As Boolean)
               bNewFlag1 = value
           End Set
       End Property


       Public Property bAdding() As Boolean
           Get
               Return (bAdding1)
           End Get
           Set(ByVal value As Boolean)
               bAdding1 = value
           End Set
       End Property

       ''' <summary>
       ''' Reading this before any assignment returns the empty string set on its field declaration.
       ''' </summary>
       Public Property g_sTempAdrs() As String
           Get
               Return (g_sTempAdrs1)
           End Get
           Set(ByVal value As String)
               g_sTempAdrs1 = value
           End Set
       End Property

       Public Property bOutlookOK() As Boolean
           Get
               Return (bOutlookOK1)
           End Get
           Set(ByVal value As Boolean)
               bOutlookOK1 = value
           End Set
       End Property

       Public Property sAdrsCategory() As String
           Get
               Return (sAdrsCategory1)
           End Get
           Set(ByVal value As String)
               sAdrsCategory1 = value
           End Set
       End Property

       Public Property sConsCategory() As String
           Get
               Return (sConsCategory1)
           End Get
           Set(ByVal value As String)
               sConsCategory1 = value
           End Set
       End Property

       Public Property sDefDocFolder() As String
           Get
               Return (sDefDocFolder1)
           End Get
           Set(ByVal value As String)
               sDefDocFolder1 = value
           End Set
       End Property

       ''' <summary>
       ''' The field name differs only in letter case (sDefTempfolder1); Visual Basic names ignore
       ''' case, so both spellings refer to the same field.
       ''' </summary>
       Public Property sDefTempFolder() As String
           Get
               Return (sDefTempfolder1)
           End Get
           Set(ByVal value As String)
               sDefTempfolder1 = value
           End Set
       End Property

       ''' <summary>
       ''' Holds whatever text a caller stores; nothing here splits it or limits it to one port.
       ''' </summary>
       Public Property sCommPorts() As String
           Get
               Return (sCommPorts1)
           End Get
           Set(ByVal value As String)
               sCommPorts1 = value
           End Set
       End Property

       Public Property sBaudRates() As String
           Get
               Return (sBaudRates1)
           End Get
           Set(ByVal value As String)
               sBaudRates1 = value
           End Set
       End Property

       Public Property sParity() As String
           Get
               Return (sParity1)
           End Get
           Set(ByVal value As String)
               sParity1 = value
           End Set
       End Property

       Public Property sDataBits() As String
           Get
               Return (sDataBits1)
           End Get
           Set(ByVal value As String)
               sDataBits1 = value
           End Set
       End Property

       Public Property sStopBits() As String
           Get
               Return (sStopBits1)
           End Get
           Set(ByVal value As String)
               sStopBits1 = value
           End Set
       End Property


       ''' <summary>
       ''' Like every property above, this one only reads and writes its own field and has no effect
       ''' on any other value in the class.
       ''' </summary>
       Public Property bFileCopyOnly() As Boolean
           Get
               Return (bFileCopyOnly1)
           End Get
           Set(ByVal value As Boolean)
               bFileCopyOnly1 = value
           End Set
       End Property
   End Class
