Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempFCTrans() As TempFCTransDataTable
        Get
            Return Me.tableTempFCTrans
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Unbal_3() As Unbal_3DataTable
        Get
            Return Me.tableUnbal_3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TempGLJournal() As TempGLJournalDataTable
        Get
            Return Me.tableTempGLJournal
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp26() As tblTemp26DataTable
        Get
            Return Me.tabletblTemp26
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp28() As tblTemp28DataTable
        Get
            Return Me.tabletblTemp28
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLG_TempCS() As MLG_TempCSDataTable
        Get
            Return Me.tableMLG_TempCS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrix1() As MLGMatrix1DataTable
        Get
            Return Me.tableMLGMatrix1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixTOC() As MLGMatrixTOCDataTable
        Get
            Return Me.tableMLGMatrixTOC
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixUL() As MLGMatrixULDataTable
        Get
            Return Me.tableMLGMatrixUL
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixPreCC() As MLGMatrixPreCCDataTable
        Get
            Return Me.tableMLGMatrixPreCC
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_of_Accounts1() As Chart_of_Accounts1DataTable
        Get
            Return Me.tableChart_of_Accounts1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_of_Accounts2() As Chart_of_Accounts2DataTable
        Get
            Return Me.tableChart_of_Accounts2
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_of_Accounts3() As Chart_of_Accounts3DataTable
        Get
            Return Me.tableChart_of_Accounts3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Chart_of_Accounts4() As Chart_of_Accounts4DataTable
        Get
            Return Me.tableChart_of_Accounts4
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixHeader() As MLGMatrixHeaderDataTable
        Get
            Return Me.tableMLGMatrixHeader
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property OPList_Support() As OPList_SupportDataTable
        Get
            Return Me.tableOPList_Support
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrixDetails() As MLGMatrixDetailsDataTable
        Get
            Return Me.tableMLGMatrixDetails
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGTemp_tblVAT3Sub() As MLGTemp_tblVAT3SubDataTable
        Get
            Return Me.tableMLGTemp_tblVAT3Sub
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGTemp_tblVAT3Fixed() As MLGTemp_tblVAT3FixedDataTable
        Get
            Return Me.tableMLGTemp_tblVAT3Fixed
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrix2() As MLGMatrix2DataTable
        Get
            Return Me.tableMLGMatrix2
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrix3() As MLGMatrix3DataTable
        Get
            Return Me.tableMLGMatrix3
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGMatrix4() As MLGMatrix4DataTable
        Get
            Return Me.tableMLGMatrix4
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp1() As tblTemp1DataTable
        Get
            Return Me.tabletblTemp1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp2() As tblTemp2DataTable
        Get
            Return Me.tabletblTemp2
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp14() As tblTemp14DataTable
        Get
            Return Me.tabletblTemp14
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTemp13() As tblTemp13DataTable
        Get
            Return Me.tabletblTemp13
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLB001() As MLB001DataTable
        Get
            Return Me.tableMLB001
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MLGATCe() As MLGATCeDataTable
        Get
            Return Me.tableMLGATCe
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As GLXSD = CType(MyBase.Clone,GLXSD)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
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
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
End Class
