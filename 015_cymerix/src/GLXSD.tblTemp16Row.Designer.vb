Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp7Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp7 As tblTemp7DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp7 = CType(Me.Table,tblTemp7DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp7.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp7' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp7.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp7.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp7.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp7.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp7.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp7.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp7.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp7.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp7.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp7.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class tblTemp15Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp15.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp15' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp15.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp15.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp15' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp15.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp15.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp15' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp15.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp15.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp15.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp15.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp15.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp15.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp15.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp15.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp15.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp15.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp16Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp16 As tblTemp16DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp16 = CType(Me.Table,tblTemp16DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp16.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp16' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp16.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp16.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp16.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp16.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp16.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp16.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp16.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp16.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp16.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp16.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblTemp20Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp20 As tblTemp20DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp20 = CType(Me.Table,tblTemp20DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.ChatypeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
