Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Temp_tblVAT3Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVatpUsed() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgVatpUsedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgVatpUsedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableTemp_tblVAT3.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgVATInclColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATInclNull()
            Me(Me.tableTemp_tblVAT3.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.VattextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextNull()
            Me(Me.tableTemp_tblVAT3.VattextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableTemp_tblVAT3.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableTemp_tblVAT3.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgVATBaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tableTemp_tblVAT3.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatnumvatNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.VatnumvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatnumvatNull()
            Me(Me.tableTemp_tblVAT3.VatnumvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattypeNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.VattypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattypeNull()
            Me(Me.tableTemp_tblVAT3.VattypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATKZNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.VATKZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATKZNull()
            Me(Me.tableTemp_tblVAT3.VATKZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableTemp_tblVAT3.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgvouchseqColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tableTemp_tblVAT3.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTextNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgTextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTextNull()
            Me(Me.tableTemp_tblVAT3.BkgTextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableTemp_tblVAT3.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvatpercentNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgvatpercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvatpercentNull()
            Me(Me.tableTemp_tblVAT3.BkgvatpercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgOriginColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgOriginNull()
            Me(Me.tableTemp_tblVAT3.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableTemp_tblVAT3.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgVatpUsedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tableTemp_tblVAT3.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableTemp_tblVAT3.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableTemp_tblVAT3.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGAccountsRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGAccounts As MLGAccountsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGAccounts = CType(Me.Table,MLGAccountsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chanum() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGAccounts.ChanumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chanum' in table 'MLGAccounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGAccounts.ChanumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Chatext() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGAccounts.ChatextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Chatext' in table 'MLGAccounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGAccounts.ChatextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChanumNull() As Boolean
            Return Me.IsNull(Me.tableMLGAccounts.ChanumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChanumNull()
            Me(Me.tableMLGAccounts.ChanumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tableMLGAccounts.ChatextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChatextNull()
            Me(Me.tableMLGAccounts.ChatextColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGCodesRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGCodes As MLGCodesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGCodes = CType(Me.Table,MLGCodesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VatCat() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGCodes.VatCatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VatCat' in table 'MLGCodes' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGCodes.VatCatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGCodes.VattextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext' in table 'MLGCodes' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGCodes.VattextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatCatNull() As Boolean
            Return Me.IsNull(Me.tableMLGCodes.VatCatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatCatNull()
            Me(Me.tableMLGCodes.VatCatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextNull() As Boolean
            Return Me.IsNull(Me.tableMLGCodes.VattextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextNull()
            Me(Me.tableMLGCodes.VattextColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGTemp_tblVAT3Row
        Inherits Global.System.Data.DataRow
        
        Private tableMLGTemp_tblVAT3 As MLGTemp_tblVAT3DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGTemp_tblVAT3 = CType(Me.Table,MLGTemp_tblVAT3DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.VattextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.VattextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatnumvat() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.VatnumvatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatnumvat' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.VatnumvatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattype() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.VattypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattype' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.VattypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATKZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.VATKZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATKZ' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.VATKZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchseq() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgvouchseqColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgvouchseqColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgText() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgTextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgText' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgTextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvatpercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgvatpercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvatpercent' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgvatpercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVatpUsed() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgVatpUsedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgVatpUsedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'MLGTemp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableMLGTemp_tblVAT3.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3.BkgVATInclColumn)
        End Function
        
    End Class
    
End Class
