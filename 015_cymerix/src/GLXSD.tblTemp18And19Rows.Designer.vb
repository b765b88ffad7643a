Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblTemp20Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp20.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp20' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp20.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp20.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp20.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp20.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp20.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp20.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp20.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp20.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp20.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp20.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp18Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp18 As tblTemp18DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp18 = CType(Me.Table,tblTemp18DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp18.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp18' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp18.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp18.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp18.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp18.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp18.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp18.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp18.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp18.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp18.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp18.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp19Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp19 As tblTemp19DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp19 = CType(Me.Table,tblTemp19DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp19.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp19' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp19.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp19.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp19.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp19.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp19.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp19.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp19.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp19.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp19.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp19.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempLedger1Row
        Inherits Global.System.Data.DataRow
        
        Private tableTempLedger1 As TempLedger1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempLedger1 = CType(Me.Table,TempLedger1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger1.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'TempLedger1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger1.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger1.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tableTempLedger1.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempStartBalance1Row
        Inherits Global.System.Data.DataRow
        
        Private tableTempStartBalance1 As TempStartBalance1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempStartBalance1 = CType(Me.Table,TempStartBalance1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Return CType(Me(Me.tableTempStartBalance1.BkgacctnumColumn),String)
            End Get
            Set
                Me(Me.tableTempStartBalance1.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgamountDebit' in table 'TempStartBalance1' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgamountCredit' in table 'TempStartBalance1' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempStartBalance1.SumOfSumOfBkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgFCAmount' in table 'TempStartBalance1' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableTempStartBalance1.SumOfSumOfBkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableTempStartBalance1.SumOfSumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgamountDebitNull()
            Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableTempStartBalance1.SumOfSumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgamountCreditNull()
            Me(Me.tableTempStartBalance1.SumOfSumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgFCAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempStartBalance1.SumOfSumOfBkgFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgFCAmountNull()
            Me(Me.tableTempStartBalance1.SumOfSumOfBkgFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class TempLedgerRow
        Inherits Global.System.Data.DataRow
        
        Private tableTempLedger As TempLedgerDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempLedger = CType(Me.Table,TempLedgerDataTable)
        End Sub
        
    End Class
    
End Class
