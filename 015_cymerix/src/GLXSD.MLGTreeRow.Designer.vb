Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLG001Row
        Inherits Global.System.Data.DataRow
        
        Private tableMLG001 As MLG001DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableMLG001.CC_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Cost_ObjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableMLG001.Cost_ObjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CO_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_NeededNull()
            Me(Me.tableMLG001.CO_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CO_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_FixedNull()
            Me(Me.tableMLG001.CO_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CO_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableMLG001.CO_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Skip_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableMLG001.Skip_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChagroupNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChagroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChagroupNull()
            Me(Me.tableMLG001.ChagroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.TranscientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTranscientNull()
            Me(Me.tableMLG001.TranscientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.LockedUntilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedUntilNull()
            Me(Me.tableMLG001.LockedUntilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.BruttogewinnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableMLG001.BruttogewinnColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGTreeRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGTree As MLGTreeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGTree = CType(Me.Table,MLGTreeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Return CType(Me(Me.tableMLGTree.ChanumColumn),String)
            End Get
            Set
                Me(Me.tableMLGTree.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _Class() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.ClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Class' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.ClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Class_Text() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Class_TextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Class Text' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Class_TextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property [Group]() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Group' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Group_Text() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Group_TextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Group Text' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Group_TextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Subgroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.SubgroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Subgroup' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.SubgroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Subgroup_Text() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Subgroup_TextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Subgroup Text' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Subgroup_TextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChCtype() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.ChCtypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChCtype' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.ChCtypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChGtype() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.ChGtypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChGtype' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.ChGtypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTree.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'MLGTree' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTree.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableMLGTree.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsClass_TextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Class_TextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetClass_TextNull()
            Me(Me.tableMLGTree.Class_TextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableMLGTree.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroup_TextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Group_TextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroup_TextNull()
            Me(Me.tableMLGTree.Group_TextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableMLGTree.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroup_TextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Subgroup_TextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroup_TextNull()
            Me(Me.tableMLGTree.Subgroup_TextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChCtypeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.ChCtypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChCtypeNull()
            Me(Me.tableMLGTree.ChCtypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChGtypeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.ChGtypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChGtypeNull()
            Me(Me.tableMLGTree.ChGtypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableMLGTree.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLGTree.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableMLGTree.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLGTree.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableMLGTree.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp6Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp6 As tblTemp6DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp6 = CType(Me.Table,tblTemp6DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp6.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp6' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp6.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp6.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp6.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp6.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp6.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp6.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp6.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp6.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp6.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp6.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblTemp9Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp9 As tblTemp9DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp9 = CType(Me.Table,tblTemp9DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp9.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp9' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp9.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp9.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp9' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp9.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp9.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp9' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp9.ChanumColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
