Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("GLXSD"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Private tableChart_of_Accounts As Chart_of_AccountsDataTable
    
    Private tableMLGMatrix As MLGMatrixDataTable
    
    Private tableMLGMatrixCalc As MLGMatrixCalcDataTable
    
    Private tableMLGMatrixCO As MLGMatrixCODataTable
    
    Private tableMLGMatrixErtrag As MLGMatrixErtragDataTable
    
    Private tableMLGMatrixSub As MLGMatrixSubDataTable
    
    Private tableMLG001 As MLG001DataTable
    
    Private tableMLGTree As MLGTreeDataTable
    
    Private tabletblTemp6 As tblTemp6DataTable
    
    Private tabletblTemp9 As tblTemp9DataTable
    
    Private tabletblTemp8 As tblTemp8DataTable
    
    Private tabletblTemp17 As tblTemp17DataTable
    
    Private tabletblTemp15 As tblTemp15DataTable
    
    Private tabletblTemp16 As tblTemp16DataTable
    
    Private tabletblTemp7 As tblTemp7DataTable
    
    Private tabletblTemp20 As tblTemp20DataTable
    
    Private tabletblTemp18 As tblTemp18DataTable
    
    Private tabletblTemp19 As tblTemp19DataTable
    
    Private tableTempLedger1 As TempLedger1DataTable
    
    Private tableTempStartBalance1 As TempStartBalance1DataTable
    
    Private tableTempLedger As TempLedgerDataTable
    
    Private tableTempCCCO1 As TempCCCO1DataTable
    
    Private tableTempCostSharing As TempCostSharingDataTable
    
    Private tableMLG004 As MLG004DataTable
    
    Private tableTemp_tblVAT3 As Temp_tblVAT3DataTable
    
    Private tableMLGAccounts As MLGAccountsDataTable
    
    Private tableMLGCodes As MLGCodesDataTable
    
    Private tableMLGTemp_tblVAT3 As MLGTemp_tblVAT3DataTable
    
    Private tableChart_Categories As Chart_CategoriesDataTable
    
    Private tableTempBudget1 As TempBudget1DataTable
    
    Private tableBudget As BudgetDataTable
    
    Private tableTempFCTrans As TempFCTransDataTable
    
    Private tableUnbal_3 As Unbal_3DataTable
    
    Private tableTempGLJournal As TempGLJournalDataTable
    
    Private tabletblTemp26 As tblTemp26DataTable
    
    Private tabletblTemp28 As tblTemp28DataTable
    
    Private tableMLG_TempCS As MLG_TempCSDataTable
    
    Private tableMLGMatrix1 As MLGMatrix1DataTable
    
    Private tableMLGMatrixTOC As MLGMatrixTOCDataTable
    
    Private tableMLGMatrixUL As MLGMatrixULDataTable
    
    Private tableMLGMatrixPreCC As MLGMatrixPreCCDataTable
    
    Private tableChart_of_Accounts1 As Chart_of_Accounts1DataTable
    
    Private tableChart_of_Accounts2 As Chart_of_Accounts2DataTable
    
    Private tableChart_of_Accounts3 As Chart_of_Accounts3DataTable
    
    Private tableChart_of_Accounts4 As Chart_of_Accounts4DataTable
    
    Private tableMLGMatrixHeader As MLGMatrixHeaderDataTable
    
    Private tableOPList_Support As OPList_SupportDataTable
    
    Private tableMLGMatrixDetails As MLGMatrixDetailsDataTable
    
    Private tableMLGTemp_tblVAT3Sub As MLGTemp_tblVAT3SubDataTable
    
    Private tableMLGTemp_tblVAT3Fixed As MLGTemp_tblVAT3FixedDataTable
    
    Private tableMLGMatrix2 As MLGMatrix2DataTable
    
    Private tableMLGMatrix3 As MLGMatrix3DataTable
    
    Private tableMLGMatrix4 As MLGMatrix4DataTable
    
    Private tabletblTemp1 As tblTemp1DataTable
    
    Private tabletblTemp2 As tblTemp2DataTable
    
    Private tabletblTemp14 As tblTemp14DataTable
    
    Private tabletblTemp13 As tblTemp13DataTable
    
    Private tableMLB001 As MLB001DataTable
    
    Private tableMLGATCe As MLGATCeDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Chart of Accounts")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_of_AccountsDataTable(ds.Tables("Chart of Accounts")))
            End If
            If (Not (ds.Tables("MLGMatrix")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixDataTable(ds.Tables("MLGMatrix")))
            End If
            If (Not (ds.Tables("MLGMatrixCalc")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixCalcDataTable(ds.Tables("MLGMatrixCalc")))
            End If
            If (Not (ds.Tables("MLGMatrixCO")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixCODataTable(ds.Tables("MLGMatrixCO")))
            End If
            If (Not (ds.Tables("MLGMatrixErtrag")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixErtragDataTable(ds.Tables("MLGMatrixErtrag")))
            End If
            If (Not (ds.Tables("MLGMatrixSub")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixSubDataTable(ds.Tables("MLGMatrixSub")))
            End If
            If (Not (ds.Tables("MLG001")) Is Nothing) Then
                MyBase.Tables.Add(New MLG001DataTable(ds.Tables("MLG001")))
            End If
            If (Not (ds.Tables("MLGTree")) Is Nothing) Then
                MyBase.Tables.Add(New MLGTreeDataTable(ds.Tables("MLGTree")))
            End If
            If (Not (ds.Tables("tblTemp6")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp6DataTable(ds.Tables("tblTemp6")))
            End If
            If (Not (ds.Tables("tblTemp9")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp9DataTable(ds.Tables("tblTemp9")))
            End If
            If (Not (ds.Tables("tblTemp8")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp8DataTable(ds.Tables("tblTemp8")))
            End If
            If (Not (ds.Tables("tblTemp17")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp17DataTable(ds.Tables("tblTemp17")))
            End If
            If (Not (ds.Tables("tblTemp15")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp15DataTable(ds.Tables("tblTemp15")))
            End If
            If (Not (ds.Tables("tblTemp16")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp16DataTable(ds.Tables("tblTemp16")))
            End If
            If (Not (ds.Tables("tblTemp7")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp7DataTable(ds.Tables("tblTemp7")))
            End If
            If (Not (ds.Tables("tblTemp20")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp20DataTable(ds.Tables("tblTemp20")))
            End If
            If (Not (ds.Tables("tblTemp18")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp18DataTable(ds.Tables("tblTemp18")))
            End If
            If (Not (ds.Tables("tblTemp19")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp19DataTable(ds.Tables("tblTemp19")))
            End If
            If (Not (ds.Tables("TempLedger1")) Is Nothing) Then
                MyBase.Tables.Add(New TempLedger1DataTable(ds.Tables("TempLedger1")))
            End If
            If (Not (ds.Tables("TempStartBalance1")) Is Nothing) Then
                MyBase.Tables.Add(New TempStartBalance1DataTable(ds.Tables("TempStartBalance1")))
            End If
            If (Not (ds.Tables("TempLedger")) Is Nothing) Then
                MyBase.Tables.Add(New TempLedgerDataTable(ds.Tables("TempLedger")))
            End If
            If (Not (ds.Tables("TempCCCO1")) Is Nothing) Then
                MyBase.Tables.Add(New TempCCCO1DataTable(ds.Tables("TempCCCO1")))
            End If
            If (Not (ds.Tables("TempCostSharing")) Is Nothing) Then
                MyBase.Tables.Add(New TempCostSharingDataTable(ds.Tables("TempCostSharing")))
            End If
            If (Not (ds.Tables("MLG004")) Is Nothing) Then
                MyBase.Tables.Add(New MLG004DataTable(ds.Tables("MLG004")))
            End If
            If (Not (ds.Tables("Temp_tblVAT3")) Is Nothing) Then
                MyBase.Tables.Add(New Temp_tblVAT3DataTable(ds.Tables("Temp_tblVAT3")))
            End If
            If (Not (ds.Tables("MLGAccounts")) Is Nothing) Then
                MyBase.Tables.Add(New MLGAccountsDataTable(ds.Tables("MLGAccounts")))
            End If
            If (Not (ds.Tables("MLGCodes")) Is Nothing) Then
                MyBase.Tables.Add(New MLGCodesDataTable(ds.Tables("MLGCodes")))
            End If
            If (Not (ds.Tables("MLGTemp_tblVAT3")) Is Nothing) Then
                MyBase.Tables.Add(New MLGTemp_tblVAT3DataTable(ds.Tables("MLGTemp_tblVAT3")))
            End If
            If (Not (ds.Tables("Chart Categories")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_CategoriesDataTable(ds.Tables("Chart Categories")))
            End If
            If (Not (ds.Tables("TempBudget1")) Is Nothing) Then
                MyBase.Tables.Add(New TempBudget1DataTable(ds.Tables("TempBudget1")))
            End If
            If (Not (ds.Tables("Budget")) Is Nothing) Then
                MyBase.Tables.Add(New BudgetDataTable(ds.Tables("Budget")))
            End If
            If (Not (ds.Tables("TempFCTrans")) Is Nothing) Then
                MyBase.Tables.Add(New TempFCTransDataTable(ds.Tables("TempFCTrans")))
            End If
            If (Not (ds.Tables("Unbal 3")) Is Nothing) Then
                MyBase.Tables.Add(New Unbal_3DataTable(ds.Tables("Unbal 3")))
            End If
            If (Not (ds.Tables("TempGLJournal")) Is Nothing) Then
                MyBase.Tables.Add(New TempGLJournalDataTable(ds.Tables("TempGLJournal")))
            End If
            If (Not (ds.Tables("tblTemp26")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp26DataTable(ds.Tables("tblTemp26")))
            End If
            If (Not (ds.Tables("tblTemp28")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp28DataTable(ds.Tables("tblTemp28")))
            End If
            If (Not (ds.Tables("MLG_TempCS")) Is Nothing) Then
                MyBase.Tables.Add(New MLG_TempCSDataTable(ds.Tables("MLG_TempCS")))
            End If
            If (Not (ds.Tables("MLGMatrix1")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrix1DataTable(ds.Tables("MLGMatrix1")))
            End If
            If (Not (ds.Tables("MLGMatrixTOC")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixTOCDataTable(ds.Tables("MLGMatrixTOC")))
            End If
            If (Not (ds.Tables("MLGMatrixUL")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixULDataTable(ds.Tables("MLGMatrixUL")))
            End If
            If (Not (ds.Tables("MLGMatrixPreCC")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixPreCCDataTable(ds.Tables("MLGMatrixPreCC")))
            End If
            If (Not (ds.Tables("Chart of Accounts1")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_of_Accounts1DataTable(ds.Tables("Chart of Accounts1")))
            End If
            If (Not (ds.Tables("Chart of Accounts2")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_of_Accounts2DataTable(ds.Tables("Chart of Accounts2")))
            End If
            If (Not (ds.Tables("Chart of Accounts3")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_of_Accounts3DataTable(ds.Tables("Chart of Accounts3")))
            End If
            If (Not (ds.Tables("Chart of Accounts4")) Is Nothing) Then
                MyBase.Tables.Add(New Chart_of_Accounts4DataTable(ds.Tables("Chart of Accounts4")))
            End If
            If (Not (ds.Tables("MLGMatrixHeader")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixHeaderDataTable(ds.Tables("MLGMatrixHeader")))
            End If
            If (Not (ds.Tables("OPList Support")) Is Nothing) Then
                MyBase.Tables.Add(New OPList_SupportDataTable(ds.Tables("OPList Support")))
            End If
            If (Not (ds.Tables("MLGMatrixDetails")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrixDetailsDataTable(ds.Tables("MLGMatrixDetails")))
            End If
            If (Not (ds.Tables("MLGTemp_tblVAT3Sub")) Is Nothing) Then
                MyBase.Tables.Add(New MLGTemp_tblVAT3SubDataTable(ds.Tables("MLGTemp_tblVAT3Sub")))
            End If
            If (Not (ds.Tables("MLGTemp_tblVAT3Fixed")) Is Nothing) Then
                MyBase.Tables.Add(New MLGTemp_tblVAT3FixedDataTable(ds.Tables("MLGTemp_tblVAT3Fixed")))
            End If
            If (Not (ds.Tables("MLGMatrix2")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrix2DataTable(ds.Tables("MLGMatrix2")))
            End If
            If (Not (ds.Tables("MLGMatrix3")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrix3DataTable(ds.Tables("MLGMatrix3")))
            End If
            If (Not (ds.Tables("MLGMatrix4")) Is Nothing) Then
                MyBase.Tables.Add(New MLGMatrix4DataTable(ds.Tables("MLGMatrix4")))
            End If
            If (Not (ds.Tables("tblTemp1")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp1DataTable(ds.Tables("tblTemp1")))
            End If
            If (Not (ds.Tables("tblTemp2")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp2DataTable(ds.Tables("tblTemp2")))
            End If
            If (Not (ds.Tables("tblTemp14")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp14DataTable(ds.Tables("tblTemp14")))
            End If
            If (Not (ds.Tables("tblTemp13")) Is Nothing) Then
                MyBase.Tables.Add(New tblTemp13DataTable(ds.Tables("tblTemp13")))
            End If
            If (Not (ds.Tables("MLB001")) Is Nothing) Then
                MyBase.Tables.Add(New MLB001DataTable(ds.Tables("MLB001")))
            End If
            If (Not (ds.Tables("MLGATCe")) Is Nothing) Then
                MyBase.Tables.Add(New MLGATCeDataTable(ds.Tables("MLGATCe")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_of_Accounts() As Chart_of_AccountsDataTable
        Get
            Return Me.tableChart_of_Accounts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrix() As MLGMatrixDataTable
        Get
            Return Me.tableMLGMatrix
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixCalc() As MLGMatrixCalcDataTable
        Get
            Return Me.tableMLGMatrixCalc
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixCO() As MLGMatrixCODataTable
        Get
            Return Me.tableMLGMatrixCO
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixErtrag() As MLGMatrixErtragDataTable
        Get
            Return Me.tableMLGMatrixErtrag
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixSub() As MLGMatrixSubDataTable
        Get
            Return Me.tableMLGMatrixSub
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLG001() As MLG001DataTable
        Get
            Return Me.tableMLG001
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGTree() As MLGTreeDataTable
        Get
            Return Me.tableMLGTree
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp6() As tblTemp6DataTable
        Get
            Return Me.tabletblTemp6
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp9() As tblTemp9DataTable
        Get
            Return Me.tabletblTemp9
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp8() As tblTemp8DataTable
        Get
            Return Me.tabletblTemp8
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp17() As tblTemp17DataTable
        Get
            Return Me.tabletblTemp17
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp15() As tblTemp15DataTable
        Get
            Return Me.tabletblTemp15
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp16() As tblTemp16DataTable
        Get
            Return Me.tabletblTemp16
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp7() As tblTemp7DataTable
        Get
            Return Me.tabletblTemp7
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp20() As tblTemp20DataTable
        Get
            Return Me.tabletblTemp20
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp18() As tblTemp18DataTable
        Get
            Return Me.tabletblTemp18
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp19() As tblTemp19DataTable
        Get
            Return Me.tabletblTemp19
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempLedger1() As TempLedger1DataTable
        Get
            Return Me.tableTempLedger1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempStartBalance1() As TempStartBalance1DataTable
        Get
            Return Me.tableTempStartBalance1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempLedger() As TempLedgerDataTable
        Get
            Return Me.tableTempLedger
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempCCCO1() As TempCCCO1DataTable
        Get
            Return Me.tableTempCCCO1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempCostSharing() As TempCostSharingDataTable
        Get
            Return Me.tableTempCostSharing
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLG004() As MLG004DataTable
        Get
            Return Me.tableMLG004
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Temp_tblVAT3() As Temp_tblVAT3DataTable
        Get
            Return Me.tableTemp_tblVAT3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGAccounts() As MLGAccountsDataTable
        Get
            Return Me.tableMLGAccounts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGCodes() As MLGCodesDataTable
        Get
            Return Me.tableMLGCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGTemp_tblVAT3() As MLGTemp_tblVAT3DataTable
        Get
            Return Me.tableMLGTemp_tblVAT3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_Categories() As Chart_CategoriesDataTable
        Get
            Return Me.tableChart_Categories
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempBudget1() As TempBudget1DataTable
        Get
            Return Me.tableTempBudget1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Budget() As BudgetDataTable
        Get
            Return Me.tableBudget
        End Get
    End Property
    
End Class
