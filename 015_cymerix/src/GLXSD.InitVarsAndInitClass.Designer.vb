Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableChart_of_Accounts = CType(MyBase.Tables("Chart of Accounts"),Chart_of_AccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_of_Accounts) Is Nothing) Then
                Me.tableChart_of_Accounts.InitVars
            End If
        End If
        Me.tableMLGMatrix = CType(MyBase.Tables("MLGMatrix"),MLGMatrixDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrix) Is Nothing) Then
                Me.tableMLGMatrix.InitVars
            End If
        End If
        Me.tableMLGMatrixCalc = CType(MyBase.Tables("MLGMatrixCalc"),MLGMatrixCalcDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixCalc) Is Nothing) Then
                Me.tableMLGMatrixCalc.InitVars
            End If
        End If
        Me.tableMLGMatrixCO = CType(MyBase.Tables("MLGMatrixCO"),MLGMatrixCODataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixCO) Is Nothing) Then
                Me.tableMLGMatrixCO.InitVars
            End If
        End If
        Me.tableMLGMatrixErtrag = CType(MyBase.Tables("MLGMatrixErtrag"),MLGMatrixErtragDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixErtrag) Is Nothing) Then
                Me.tableMLGMatrixErtrag.InitVars
            End If
        End If
        Me.tableMLGMatrixSub = CType(MyBase.Tables("MLGMatrixSub"),MLGMatrixSubDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixSub) Is Nothing) Then
                Me.tableMLGMatrixSub.InitVars
            End If
        End If
        Me.tableMLG001 = CType(MyBase.Tables("MLG001"),MLG001DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLG001) Is Nothing) Then
                Me.tableMLG001.InitVars
            End If
        End If
        Me.tableMLGTree = CType(MyBase.Tables("MLGTree"),MLGTreeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGTree) Is Nothing) Then
                Me.tableMLGTree.InitVars
            End If
        End If
        Me.tabletblTemp6 = CType(MyBase.Tables("tblTemp6"),tblTemp6DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp6) Is Nothing) Then
                Me.tabletblTemp6.InitVars
            End If
        End If
        Me.tabletblTemp9 = CType(MyBase.Tables("tblTemp9"),tblTemp9DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp9) Is Nothing) Then
                Me.tabletblTemp9.InitVars
            End If
        End If
        Me.tabletblTemp8 = CType(MyBase.Tables("tblTemp8"),tblTemp8DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp8) Is Nothing) Then
                Me.tabletblTemp8.InitVars
            End If
        End If
        Me.tabletblTemp17 = CType(MyBase.Tables("tblTemp17"),tblTemp17DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp17) Is Nothing) Then
                Me.tabletblTemp17.InitVars
            End If
        End If
        Me.tabletblTemp15 = CType(MyBase.Tables("tblTemp15"),tblTemp15DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp15) Is Nothing) Then
                Me.tabletblTemp15.InitVars
            End If
        End If
        Me.tabletblTemp16 = CType(MyBase.Tables("tblTemp16"),tblTemp16DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp16) Is Nothing) Then
                Me.tabletblTemp16.InitVars
            End If
        End If
        Me.tabletblTemp7 = CType(MyBase.Tables("tblTemp7"),tblTemp7DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp7) Is Nothing) Then
                Me.tabletblTemp7.InitVars
            End If
        End If
        Me.tabletblTemp20 = CType(MyBase.Tables("tblTemp20"),tblTemp20DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp20) Is Nothing) Then
                Me.tabletblTemp20.InitVars
            End If
        End If
        Me.tabletblTemp18 = CType(MyBase.Tables("tblTemp18"),tblTemp18DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp18) Is Nothing) Then
                Me.tabletblTemp18.InitVars
            End If
        End If
        Me.tabletblTemp19 = CType(MyBase.Tables("tblTemp19"),tblTemp19DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp19) Is Nothing) Then
                Me.tabletblTemp19.InitVars
            End If
        End If
        Me.tableTempLedger1 = CType(MyBase.Tables("TempLedger1"),TempLedger1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempLedger1) Is Nothing) Then
                Me.tableTempLedger1.InitVars
            End If
        End If
        Me.tableTempStartBalance1 = CType(MyBase.Tables("TempStartBalance1"),TempStartBalance1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempStartBalance1) Is Nothing) Then
                Me.tableTempStartBalance1.InitVars
            End If
        End If
        Me.tableTempLedger = CType(MyBase.Tables("TempLedger"),TempLedgerDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempLedger) Is Nothing) Then
                Me.tableTempLedger.InitVars
            End If
        End If
        Me.tableTempCCCO1 = CType(MyBase.Tables("TempCCCO1"),TempCCCO1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempCCCO1) Is Nothing) Then
                Me.tableTempCCCO1.InitVars
            End If
        End If
        Me.tableTempCostSharing = CType(MyBase.Tables("TempCostSharing"),TempCostSharingDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempCostSharing) Is Nothing) Then
                Me.tableTempCostSharing.InitVars
            End If
        End If
        Me.tableMLG004 = CType(MyBase.Tables("MLG004"),MLG004DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLG004) Is Nothing) Then
                Me.tableMLG004.InitVars
            End If
        End If
        Me.tableTemp_tblVAT3 = CType(MyBase.Tables("Temp_tblVAT3"),Temp_tblVAT3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableTemp_tblVAT3) Is Nothing) Then
                Me.tableTemp_tblVAT3.InitVars
            End If
        End If
        Me.tableMLGAccounts = CType(MyBase.Tables("MLGAccounts"),MLGAccountsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGAccounts) Is Nothing) Then
                Me.tableMLGAccounts.InitVars
            End If
        End If
        Me.tableMLGCodes = CType(MyBase.Tables("MLGCodes"),MLGCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGCodes) Is Nothing) Then
                Me.tableMLGCodes.InitVars
            End If
        End If
        Me.tableMLGTemp_tblVAT3 = CType(MyBase.Tables("MLGTemp_tblVAT3"),MLGTemp_tblVAT3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGTemp_tblVAT3) Is Nothing) Then
                Me.tableMLGTemp_tblVAT3.InitVars
            End If
        End If
        Me.tableChart_Categories = CType(MyBase.Tables("Chart Categories"),Chart_CategoriesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_Categories) Is Nothing) Then
                Me.tableChart_Categories.InitVars
            End If
        End If
        Me.tableTempBudget1 = CType(MyBase.Tables("TempBudget1"),TempBudget1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempBudget1) Is Nothing) Then
                Me.tableTempBudget1.InitVars
            End If
        End If
        Me.tableBudget = CType(MyBase.Tables("Budget"),BudgetDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBudget) Is Nothing) Then
                Me.tableBudget.InitVars
            End If
        End If
        Me.tableTempFCTrans = CType(MyBase.Tables("TempFCTrans"),TempFCTransDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempFCTrans) Is Nothing) Then
                Me.tableTempFCTrans.InitVars
            End If
        End If
        Me.tableUnbal_3 = CType(MyBase.Tables("Unbal 3"),Unbal_3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableUnbal_3) Is Nothing) Then
                Me.tableUnbal_3.InitVars
            End If
        End If
        Me.tableTempGLJournal = CType(MyBase.Tables("TempGLJournal"),TempGLJournalDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempGLJournal) Is Nothing) Then
                Me.tableTempGLJournal.InitVars
            End If
        End If
        Me.tabletblTemp26 = CType(MyBase.Tables("tblTemp26"),tblTemp26DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp26) Is Nothing) Then
                Me.tabletblTemp26.InitVars
            End If
        End If
        Me.tabletblTemp28 = CType(MyBase.Tables("tblTemp28"),tblTemp28DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp28) Is Nothing) Then
                Me.tabletblTemp28.InitVars
            End If
        End If
        Me.tableMLG_TempCS = CType(MyBase.Tables("MLG_TempCS"),MLG_TempCSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLG_TempCS) Is Nothing) Then
                Me.tableMLG_TempCS.InitVars
            End If
        End If
        Me.tableMLGMatrix1 = CType(MyBase.Tables("MLGMatrix1"),MLGMatrix1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrix1) Is Nothing) Then
                Me.tableMLGMatrix1.InitVars
            End If
        End If
        Me.tableMLGMatrixTOC = CType(MyBase.Tables("MLGMatrixTOC"),MLGMatrixTOCDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixTOC) Is Nothing) Then
                Me.tableMLGMatrixTOC.InitVars
            End If
        End If
        Me.tableMLGMatrixUL = CType(MyBase.Tables("MLGMatrixUL"),MLGMatrixULDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixUL) Is Nothing) Then
                Me.tableMLGMatrixUL.InitVars
            End If
        End If
        Me.tableMLGMatrixPreCC = CType(MyBase.Tables("MLGMatrixPreCC"),MLGMatrixPreCCDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixPreCC) Is Nothing) Then
                Me.tableMLGMatrixPreCC.InitVars
            End If
        End If
        Me.tableChart_of_Accounts1 = CType(MyBase.Tables("Chart of Accounts1"),Chart_of_Accounts1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_of_Accounts1) Is Nothing) Then
                Me.tableChart_of_Accounts1.InitVars
            End If
        End If
        Me.tableChart_of_Accounts2 = CType(MyBase.Tables("Chart of Accounts2"),Chart_of_Accounts2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_of_Accounts2) Is Nothing) Then
                Me.tableChart_of_Accounts2.InitVars
            End If
        End If
        Me.tableChart_of_Accounts3 = CType(MyBase.Tables("Chart of Accounts3"),Chart_of_Accounts3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_of_Accounts3) Is Nothing) Then
                Me.tableChart_of_Accounts3.InitVars
            End If
        End If
        Me.tableChart_of_Accounts4 = CType(MyBase.Tables("Chart of Accounts4"),Chart_of_Accounts4DataTable)
        If (initTable = true) Then
            If (Not (Me.tableChart_of_Accounts4) Is Nothing) Then
                Me.tableChart_of_Accounts4.InitVars
            End If
        End If
        Me.tableMLGMatrixHeader = CType(MyBase.Tables("MLGMatrixHeader"),MLGMatrixHeaderDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixHeader) Is Nothing) Then
                Me.tableMLGMatrixHeader.InitVars
            End If
        End If
        Me.tableOPList_Support = CType(MyBase.Tables("OPList Support"),OPList_SupportDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOPList_Support) Is Nothing) Then
                Me.tableOPList_Support.InitVars
            End If
        End If
        Me.tableMLGMatrixDetails = CType(MyBase.Tables("MLGMatrixDetails"),MLGMatrixDetailsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrixDetails) Is Nothing) Then
                Me.tableMLGMatrixDetails.InitVars
            End If
        End If
        Me.tableMLGTemp_tblVAT3Sub = CType(MyBase.Tables("MLGTemp_tblVAT3Sub"),MLGTemp_tblVAT3SubDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGTemp_tblVAT3Sub) Is Nothing) Then
                Me.tableMLGTemp_tblVAT3Sub.InitVars
            End If
        End If
        Me.tableMLGTemp_tblVAT3Fixed = CType(MyBase.Tables("MLGTemp_tblVAT3Fixed"),MLGTemp_tblVAT3FixedDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGTemp_tblVAT3Fixed) Is Nothing) Then
                Me.tableMLGTemp_tblVAT3Fixed.InitVars
            End If
        End If
        Me.tableMLGMatrix2 = CType(MyBase.Tables("MLGMatrix2"),MLGMatrix2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrix2) Is Nothing) Then
                Me.tableMLGMatrix2.InitVars
            End If
        End If
        Me.tableMLGMatrix3 = CType(MyBase.Tables("MLGMatrix3"),MLGMatrix3DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrix3) Is Nothing) Then
                Me.tableMLGMatrix3.InitVars
            End If
        End If
        Me.tableMLGMatrix4 = CType(MyBase.Tables("MLGMatrix4"),MLGMatrix4DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGMatrix4) Is Nothing) Then
                Me.tableMLGMatrix4.InitVars
            End If
        End If
        Me.tabletblTemp1 = CType(MyBase.Tables("tblTemp1"),tblTemp1DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp1) Is Nothing) Then
                Me.tabletblTemp1.InitVars
            End If
        End If
        Me.tabletblTemp2 = CType(MyBase.Tables("tblTemp2"),tblTemp2DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp2) Is Nothing) Then
                Me.tabletblTemp2.InitVars
            End If
        End If
        Me.tabletblTemp14 = CType(MyBase.Tables("tblTemp14"),tblTemp14DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp14) Is Nothing) Then
                Me.tabletblTemp14.InitVars
            End If
        End If
        Me.tabletblTemp13 = CType(MyBase.Tables("tblTemp13"),tblTemp13DataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblTemp13) Is Nothing) Then
                Me.tabletblTemp13.InitVars
            End If
        End If
        Me.tableMLB001 = CType(MyBase.Tables("MLB001"),MLB001DataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLB001) Is Nothing) Then
                Me.tableMLB001.InitVars
            End If
        End If
        Me.tableMLGATCe = CType(MyBase.Tables("MLGATCe"),MLGATCeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMLGATCe) Is Nothing) Then
                Me.tableMLGATCe.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "GLXSD"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/GLXSD.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableChart_of_Accounts = New Chart_of_AccountsDataTable
        MyBase.Tables.Add(Me.tableChart_of_Accounts)
        Me.tableMLGMatrix = New MLGMatrixDataTable
        MyBase.Tables.Add(Me.tableMLGMatrix)
        Me.tableMLGMatrixCalc = New MLGMatrixCalcDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixCalc)
        Me.tableMLGMatrixCO = New MLGMatrixCODataTable
        MyBase.Tables.Add(Me.tableMLGMatrixCO)
        Me.tableMLGMatrixErtrag = New MLGMatrixErtragDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixErtrag)
        Me.tableMLGMatrixSub = New MLGMatrixSubDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixSub)
        Me.tableMLG001 = New MLG001DataTable
        MyBase.Tables.Add(Me.tableMLG001)
        Me.tableMLGTree = New MLGTreeDataTable
        MyBase.Tables.Add(Me.tableMLGTree)
        Me.tabletblTemp6 = New tblTemp6DataTable
        MyBase.Tables.Add(Me.tabletblTemp6)
        Me.tabletblTemp9 = New tblTemp9DataTable
        MyBase.Tables.Add(Me.tabletblTemp9)
        Me.tabletblTemp8 = New tblTemp8DataTable
        MyBase.Tables.Add(Me.tabletblTemp8)
        Me.tabletblTemp17 = New tblTemp17DataTable
        MyBase.Tables.Add(Me.tabletblTemp17)
        Me.tabletblTemp15 = New tblTemp15DataTable
        MyBase.Tables.Add(Me.tabletblTemp15)
        Me.tabletblTemp16 = New tblTemp16DataTable
        MyBase.Tables.Add(Me.tabletblTemp16)
        Me.tabletblTemp7 = New tblTemp7DataTable
        MyBase.Tables.Add(Me.tabletblTemp7)
        Me.tabletblTemp20 = New tblTemp20DataTable
        MyBase.Tables.Add(Me.tabletblTemp20)
        Me.tabletblTemp18 = New tblTemp18DataTable
        MyBase.Tables.Add(Me.tabletblTemp18)
        Me.tabletblTemp19 = New tblTemp19DataTable
        MyBase.Tables.Add(Me.tabletblTemp19)
        Me.tableTempLedger1 = New TempLedger1DataTable
        MyBase.Tables.Add(Me.tableTempLedger1)
        Me.tableTempStartBalance1 = New TempStartBalance1DataTable
        MyBase.Tables.Add(Me.tableTempStartBalance1)
        Me.tableTempLedger = New TempLedgerDataTable
        MyBase.Tables.Add(Me.tableTempLedger)
        Me.tableTempCCCO1 = New TempCCCO1DataTable
        MyBase.Tables.Add(Me.tableTempCCCO1)
        Me.tableTempCostSharing = New TempCostSharingDataTable
        MyBase.Tables.Add(Me.tableTempCostSharing)
        Me.tableMLG004 = New MLG004DataTable
        MyBase.Tables.Add(Me.tableMLG004)
        Me.tableTemp_tblVAT3 = New Temp_tblVAT3DataTable
        MyBase.Tables.Add(Me.tableTemp_tblVAT3)
        Me.tableMLGAccounts = New MLGAccountsDataTable
        MyBase.Tables.Add(Me.tableMLGAccounts)
        Me.tableMLGCodes = New MLGCodesDataTable
        MyBase.Tables.Add(Me.tableMLGCodes)
        Me.tableMLGTemp_tblVAT3 = New MLGTemp_tblVAT3DataTable
        MyBase.Tables.Add(Me.tableMLGTemp_tblVAT3)
        Me.tableChart_Categories = New Chart_CategoriesDataTable
        MyBase.Tables.Add(Me.tableChart_Categories)
        Me.tableTempBudget1 = New TempBudget1DataTable
        MyBase.Tables.Add(Me.tableTempBudget1)
        Me.tableBudget = New BudgetDataTable
        MyBase.Tables.Add(Me.tableBudget)
        Me.tableTempFCTrans = New TempFCTransDataTable
        MyBase.Tables.Add(Me.tableTempFCTrans)
        Me.tableUnbal_3 = New Unbal_3DataTable
        MyBase.Tables.Add(Me.tableUnbal_3)
        Me.tableTempGLJournal = New TempGLJournalDataTable
        MyBase.Tables.Add(Me.tableTempGLJournal)
        Me.tabletblTemp26 = New tblTemp26DataTable
        MyBase.Tables.Add(Me.tabletblTemp26)
        Me.tabletblTemp28 = New tblTemp28DataTable
        MyBase.Tables.Add(Me.tabletblTemp28)
        Me.tableMLG_TempCS = New MLG_TempCSDataTable
        MyBase.Tables.Add(Me.tableMLG_TempCS)
        Me.tableMLGMatrix1 = New MLGMatrix1DataTable
        MyBase.Tables.Add(Me.tableMLGMatrix1)
        Me.tableMLGMatrixTOC = New MLGMatrixTOCDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixTOC)
        Me.tableMLGMatrixUL = New MLGMatrixULDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixUL)
        Me.tableMLGMatrixPreCC = New MLGMatrixPreCCDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixPreCC)
        Me.tableChart_of_Accounts1 = New Chart_of_Accounts1DataTable
        MyBase.Tables.Add(Me.tableChart_of_Accounts1)
        Me.tableChart_of_Accounts2 = New Chart_of_Accounts2DataTable
        MyBase.Tables.Add(Me.tableChart_of_Accounts2)
        Me.tableChart_of_Accounts3 = New Chart_of_Accounts3DataTable
        MyBase.Tables.Add(Me.tableChart_of_Accounts3)
        Me.tableChart_of_Accounts4 = New Chart_of_Accounts4DataTable
        MyBase.Tables.Add(Me.tableChart_of_Accounts4)
        Me.tableMLGMatrixHeader = New MLGMatrixHeaderDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixHeader)
        Me.tableOPList_Support = New OPList_SupportDataTable
        MyBase.Tables.Add(Me.tableOPList_Support)
        Me.tableMLGMatrixDetails = New MLGMatrixDetailsDataTable
        MyBase.Tables.Add(Me.tableMLGMatrixDetails)
        Me.tableMLGTemp_tblVAT3Sub = New MLGTemp_tblVAT3SubDataTable
        MyBase.Tables.Add(Me.tableMLGTemp_tblVAT3Sub)
        Me.tableMLGTemp_tblVAT3Fixed = New MLGTemp_tblVAT3FixedDataTable
        MyBase.Tables.Add(Me.tableMLGTemp_tblVAT3Fixed)
        Me.tableMLGMatrix2 = New MLGMatrix2DataTable
        MyBase.Tables.Add(Me.tableMLGMatrix2)
        Me.tableMLGMatrix3 = New MLGMatrix3DataTable
        MyBase.Tables.Add(Me.tableMLGMatrix3)
        Me.tableMLGMatrix4 = New MLGMatrix4DataTable
        MyBase.Tables.Add(Me.tableMLGMatrix4)
        Me.tabletblTemp1 = New tblTemp1DataTable
        MyBase.Tables.Add(Me.tabletblTemp1)
        Me.tabletblTemp2 = New tblTemp2DataTable
        MyBase.Tables.Add(Me.tabletblTemp2)
        Me.tabletblTemp14 = New tblTemp14DataTable
        MyBase.Tables.Add(Me.tabletblTemp14)
        Me.tabletblTemp13 = New tblTemp13DataTable
        MyBase.Tables.Add(Me.tabletblTemp13)
        Me.tableMLB001 = New MLB001DataTable
        MyBase.Tables.Add(Me.tableMLB001)
        Me.tableMLGATCe = New MLGATCeDataTable
        MyBase.Tables.Add(Me.tableMLGATCe)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_of_Accounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrix() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixCalc() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixCO() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixErtrag() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixSub() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLG001() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGTree() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp6() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp9() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp8() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp17() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp15() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp16() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp7() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp20() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp18() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp19() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempLedger1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempStartBalance1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempLedger() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempCCCO1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempCostSharing() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLG004() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTemp_tblVAT3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGAccounts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGCodes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGTemp_tblVAT3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_Categories() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempBudget1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBudget() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempFCTrans() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeUnbal_3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTempGLJournal() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp26() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblTemp28() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLG_TempCS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrix1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixTOC() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixUL() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixPreCC() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_of_Accounts1() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_of_Accounts2() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_of_Accounts3() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeChart_of_Accounts4() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMLGMatrixHeader() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeOPList_Support() As Boolean
        Return false
    End Function
    
End Class
