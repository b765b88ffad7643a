Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Public Delegate Sub BudgetRowChangeEventHandler(ByVal sender As Object, ByVal e As BudgetRowChangeEvent)
    
    Public Delegate Sub Chart_CategoriesRowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_CategoriesRowChangeEvent)
    
    Public Delegate Sub Chart_of_AccountsRowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_of_AccountsRowChangeEvent)
    
    Public Delegate Sub MLG001RowChangeEventHandler(ByVal sender As Object, ByVal e As MLG001RowChangeEvent)
    
    Public Delegate Sub MLG004RowChangeEventHandler(ByVal sender As Object, ByVal e As MLG004RowChangeEvent)
    
    Public Delegate Sub MLGAccountsRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGAccountsRowChangeEvent)
    
    Public Delegate Sub MLGCodesRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGCodesRowChangeEvent)
    
    Public Delegate Sub MLGMatrixRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixRowChangeEvent)
    
    Public Delegate Sub MLGMatrixCORowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixCORowChangeEvent)
    
    Public Delegate Sub MLGMatrixSubRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixSubRowChangeEvent)
    
    Public Delegate Sub MLGMatrixErtragRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixErtragRowChangeEvent)
    
    Public Delegate Sub MLGMatrixCalcRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixCalcRowChangeEvent)
    
    Public Delegate Sub MLGTreeRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGTreeRowChangeEvent)
    
    Public Delegate Sub Temp_tblVAT3RowChangeEventHandler(ByVal sender As Object, ByVal e As Temp_tblVAT3RowChangeEvent)
    
    Public Delegate Sub MLGTemp_tblVAT3RowChangeEventHandler(ByVal sender As Object, ByVal e As MLGTemp_tblVAT3RowChangeEvent)
    
    Public Delegate Sub TempStartBalance1RowChangeEventHandler(ByVal sender As Object, ByVal e As TempStartBalance1RowChangeEvent)
    
    Public Delegate Sub TempBudget1RowChangeEventHandler(ByVal sender As Object, ByVal e As TempBudget1RowChangeEvent)
    
    Public Delegate Sub TempCCCO1RowChangeEventHandler(ByVal sender As Object, ByVal e As TempCCCO1RowChangeEvent)
    
    Public Delegate Sub TempLedger1RowChangeEventHandler(ByVal sender As Object, ByVal e As TempLedger1RowChangeEvent)
    
    Public Delegate Sub TempFCTransRowChangeEventHandler(ByVal sender As Object, ByVal e As TempFCTransRowChangeEvent)
    
    Public Delegate Sub Unbal_3RowChangeEventHandler(ByVal sender As Object, ByVal e As Unbal_3RowChangeEvent)
    
    Public Delegate Sub TempGLJournalRowChangeEventHandler(ByVal sender As Object, ByVal e As TempGLJournalRowChangeEvent)
    
    Public Delegate Sub tblTemp26RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp26RowChangeEvent)
    
    Public Delegate Sub MLG_TempCSRowChangeEventHandler(ByVal sender As Object, ByVal e As MLG_TempCSRowChangeEvent)
    
    Public Delegate Sub MLGMatrix1RowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrix1RowChangeEvent)
    
    Public Delegate Sub MLGMatrixTOCRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixTOCRowChangeEvent)
    
    Public Delegate Sub MLGMatrixULRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixULRowChangeEvent)
    
    Public Delegate Sub MLGMatrixPreCCRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixPreCCRowChangeEvent)
    
    Public Delegate Sub Chart_of_Accounts1RowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_of_Accounts1RowChangeEvent)
    
    Public Delegate Sub Chart_of_Accounts2RowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_of_Accounts2RowChangeEvent)
    
    Public Delegate Sub Chart_of_Accounts3RowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_of_Accounts3RowChangeEvent)
    
    Public Delegate Sub Chart_of_Accounts4RowChangeEventHandler(ByVal sender As Object, ByVal e As Chart_of_Accounts4RowChangeEvent)
    
    Public Delegate Sub MLGMatrixHeaderRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixHeaderRowChangeEvent)
    
    Public Delegate Sub OPList_SupportRowChangeEventHandler(ByVal sender As Object, ByVal e As OPList_SupportRowChangeEvent)
    
    Public Delegate Sub MLGMatrixDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrixDetailsRowChangeEvent)
    
    Public Delegate Sub MLGTemp_tblVAT3SubRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGTemp_tblVAT3SubRowChangeEvent)
    
    Public Delegate Sub MLGMatrix2RowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrix2RowChangeEvent)
    
    Public Delegate Sub MLGMatrix3RowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrix3RowChangeEvent)
    
    Public Delegate Sub MLGMatrix4RowChangeEventHandler(ByVal sender As Object, ByVal e As MLGMatrix4RowChangeEvent)
    
    Public Delegate Sub tblTemp1RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp1RowChangeEvent)
    
    Public Delegate Sub tblTemp14RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp14RowChangeEvent)
    
    Public Delegate Sub tblTemp13RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp13RowChangeEvent)
    
    Public Delegate Sub MLB001RowChangeEventHandler(ByVal sender As Object, ByVal e As MLB001RowChangeEvent)
    
    Public Delegate Sub MLGATCeRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGATCeRowChangeEvent)
    
    Public Delegate Sub TempCostSharingRowChangeEventHandler(ByVal sender As Object, ByVal e As TempCostSharingRowChangeEvent)
    
    Public Delegate Sub TempLedgerRowChangeEventHandler(ByVal sender As Object, ByVal e As TempLedgerRowChangeEvent)
    
    Public Delegate Sub MLGTemp_tblVAT3FixedRowChangeEventHandler(ByVal sender As Object, ByVal e As MLGTemp_tblVAT3FixedRowChangeEvent)
    
    Public Delegate Sub tblTemp15RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp15RowChangeEvent)
    
    Public Delegate Sub tblTemp16RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp16RowChangeEvent)
    
    Public Delegate Sub tblTemp17RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp17RowChangeEvent)
    
    Public Delegate Sub tblTemp18RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp18RowChangeEvent)
    
    Public Delegate Sub tblTemp19RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp19RowChangeEvent)
    
    Public Delegate Sub tblTemp20RowChangeEventHandler(ByVal sender As Object, ByVal e As tblTemp20RowChangeEvent)
    
    Partial Public Class BudgetRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As BudgetRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As BudgetRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As BudgetRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempFCTransRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempFCTransRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempFCTransRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As TempFCTransRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Unbal_3RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Unbal_3Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Unbal_3Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As Unbal_3Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempGLJournalRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempGLJournalRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempGLJournalRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As TempGLJournalRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp26RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp26Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp26Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp26Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp28RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp28Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp28Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp28Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLG_TempCSRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLG_TempCSRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLG_TempCSRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLG_TempCSRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrix1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrix1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrix1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrix1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixTOCRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixTOCRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixTOCRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrixTOCRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixULRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixULRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixULRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrixULRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixPreCCRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixPreCCRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixPreCCRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrixPreCCRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_of_Accounts1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Chart_of_Accounts1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_of_Accounts1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As Chart_of_Accounts1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_of_Accounts2RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Chart_of_Accounts2Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_of_Accounts2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As Chart_of_Accounts2Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_of_Accounts3RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Chart_of_Accounts3Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_of_Accounts3Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As Chart_of_Accounts3Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_of_Accounts4RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Chart_of_Accounts4Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_of_Accounts4Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As Chart_of_Accounts4Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixHeaderRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixHeaderRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixHeaderRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrixHeaderRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class OPList_SupportRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As OPList_SupportRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As OPList_SupportRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As OPList_SupportRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixDetailsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixDetailsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixDetailsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrixDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGTemp_tblVAT3SubRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGTemp_tblVAT3SubRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGTemp_tblVAT3SubRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGTemp_tblVAT3SubRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGTemp_tblVAT3FixedRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGTemp_tblVAT3FixedRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGTemp_tblVAT3FixedRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGTemp_tblVAT3FixedRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrix2RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrix2Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrix2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrix2Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrix3RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrix3Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrix3Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrix3Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrix4RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrix4Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrix4Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGMatrix4Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp2RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp2Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp2Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp14RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp14Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp14Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp14Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp13RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp13Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp13Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As tblTemp13Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLB001RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLB001Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLB001Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLB001Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGATCeRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGATCeRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGATCeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row As MLGATCeRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
