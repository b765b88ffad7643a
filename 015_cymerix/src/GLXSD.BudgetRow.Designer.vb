Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGTemp_tblVAT3Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATInclNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.VattextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextNull()
            Me(Me.tableMLGTemp_tblVAT3.VattextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgVATBaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatnumvatNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.VatnumvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatnumvatNull()
            Me(Me.tableMLGTemp_tblVAT3.VatnumvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattypeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.VattypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattypeNull()
            Me(Me.tableMLGTemp_tblVAT3.VattypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATKZNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.VATKZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATKZNull()
            Me(Me.tableMLGTemp_tblVAT3.VATKZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgvouchseqColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgTextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTextNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgTextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvatpercentNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgvatpercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvatpercentNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgvatpercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgOriginColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgOriginNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLGTemp_tblVAT3.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgVatpUsedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_CategoriesRow
        Inherits Global.System.Data.DataRow
        
        Private tableChart_Categories As Chart_CategoriesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableChart_Categories = CType(Me.Table,Chart_CategoriesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr() As Short
            Get
                Return CType(Me(Me.tableChart_Categories.NrColumn),Short)
            End Get
            Set
                Me(Me.tableChart_Categories.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_Categories.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart Categories' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_Categories.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_Categories.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_Categories.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableChart_Categories.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_Categories.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_Categories.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_Categories.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_Categories.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempBudget1Row
        Inherits Global.System.Data.DataRow
        
        Private tableTempBudget1 As TempBudget1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempBudget1 = CType(Me.Table,TempBudget1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempBudget1.NrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nr' in table 'TempBudget1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempBudget1.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgAcctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempBudget1.BkgAcctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgAcctnum' in table 'TempBudget1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempBudget1.BkgAcctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Current() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempBudget1.CurrentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Current' in table 'TempBudget1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempBudget1.CurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Previous() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempBudget1.PreviousColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Previous' in table 'TempBudget1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempBudget1.PreviousColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNrNull() As Boolean
            Return Me.IsNull(Me.tableTempBudget1.NrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNrNull()
            Me(Me.tableTempBudget1.NrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgAcctnumNull() As Boolean
            Return Me.IsNull(Me.tableTempBudget1.BkgAcctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgAcctnumNull()
            Me(Me.tableTempBudget1.BkgAcctnumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrentNull() As Boolean
            Return Me.IsNull(Me.tableTempBudget1.CurrentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrentNull()
            Me(Me.tableTempBudget1.CurrentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreviousNull() As Boolean
            Return Me.IsNull(Me.tableTempBudget1.PreviousColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreviousNull()
            Me(Me.tableTempBudget1.PreviousColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BudgetRow
        Inherits Global.System.Data.DataRow
        
        Private tableBudget As BudgetDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBudget = CType(Me.Table,BudgetDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BudgetAcctNum() As String
            Get
                Return CType(Me(Me.tableBudget.BudgetAcctNumColumn),String)
            End Get
            Set
                Me(Me.tableBudget.BudgetAcctNumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BudgetPeriod() As Date
            Get
                Return CType(Me(Me.tableBudget.BudgetPeriodColumn),Date)
            End Get
            Set
                Me(Me.tableBudget.BudgetPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBudget.BudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BudgetAmount' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.BudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableBudget.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableBudget.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableBudget.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableBudget.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BudgetOption() As Short
            Get
                Try 
                    Return CType(Me(Me.tableBudget.BudgetOptionColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BudgetOption' in table 'Budget' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBudget.BudgetOptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tableBudget.BudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBudgetAmountNull()
            Me(Me.tableBudget.BudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableBudget.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableBudget.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableBudget.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableBudget.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableBudget.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableBudget.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableBudget.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableBudget.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBudgetOptionNull() As Boolean
            Return Me.IsNull(Me.tableBudget.BudgetOptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBudgetOptionNull()
            Me(Me.tableBudget.BudgetOptionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class TempFCTransRow
        Inherits Global.System.Data.DataRow
        
        Private tableTempFCTrans As TempFCTransDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempFCTrans = CType(Me.Table,TempFCTransDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AcctNum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.AcctNumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AcctNum' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.AcctNumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AcctNumOpp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.AcctNumOppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AcctNumOpp' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.AcctNumOppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AcctText() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.AcctTextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AcctText' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.AcctTextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.AmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amount' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.AmountColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
