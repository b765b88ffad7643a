Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblTemp14Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp14.SumOfPrevPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevPrevamountDebit' in table 'tblTemp14' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp14.SumOfPrevPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp14.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp14.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp14.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp14.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp14.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp14.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp14.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp14.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfFCAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfFCAmountNull()
            Me(Me.tabletblTemp14.SumOfFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfPrevPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevPrevamountCreditNull()
            Me(Me.tabletblTemp14.SumOfPrevPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp14.SumOfPrevPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevPrevamountDebitNull()
            Me(Me.tabletblTemp14.SumOfPrevPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp13Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp13 As tblTemp13DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp13 = CType(Me.Table,tblTemp13DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountCredit' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevamountDebit' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatype() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.ChatypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatype' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.ChatypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfFCAmount' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevPrevamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfPrevPrevamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevPrevamountCredit' in table 'tblTemp13' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfPrevPrevamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfPrevPrevamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp13.SumOfPrevPrevamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfPrevPrevamountDebit' in table 'tblTemp13' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp13.SumOfPrevPrevamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountCreditNull()
            Me(Me.tabletblTemp13.SumOfPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevamountDebitNull()
            Me(Me.tabletblTemp13.SumOfPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tabletblTemp13.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp13.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp13.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tabletblTemp13.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatypeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.ChatypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatypeNull()
            Me(Me.tabletblTemp13.ChatypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp13.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfFCAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfFCAmountNull()
            Me(Me.tabletblTemp13.SumOfFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevPrevamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfPrevPrevamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevPrevamountCreditNull()
            Me(Me.tabletblTemp13.SumOfPrevPrevamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfPrevPrevamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp13.SumOfPrevPrevamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfPrevPrevamountDebitNull()
            Me(Me.tabletblTemp13.SumOfPrevPrevamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLB001Row
        Inherits Global.System.Data.DataRow
        
        Private tableMLB001 As MLB001DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLB001 = CType(Me.Table,MLB001DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyAdvAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyAdvAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyAdvAccount' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyAdvAccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyBCNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyBCNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyBCNr' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyBCNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyBESR() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyBESRColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyBESR' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyBESRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm10() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm10' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm5() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm5' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm6() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm6' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm7() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm7' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm8() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm8' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm9() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm9' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyDiscAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyDiscAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyDiscAccount' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyDiscAccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyDTAid() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyDTAidColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyDTAid' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyDTAidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyEnableDTA() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyEnableDTAColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyEnableDTA' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyEnableDTAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyEnableESR() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyEnableESRColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyEnableESR' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyEnableESRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyESRAccount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyESRAccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyESRAccount' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyESRAccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyESRP() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyESRPColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyESRP' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyESRPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyTNNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyTNNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyTNNr' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyTNNrColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
