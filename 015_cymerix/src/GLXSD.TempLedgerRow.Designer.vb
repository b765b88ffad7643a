Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempLedgerRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgentrydate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgentrydateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgentrydate' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgentrydateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchergr() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgvouchergrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchergr' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgvouchergrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgacctnumOpp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgacctnumOppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgacctnumOpp' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgacctnumOppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgtextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgtextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgFCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCCode' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgFCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCAmount' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgCCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCC' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCO() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCO' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgExchRate() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgExchRateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgExchRate' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgExchRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgTranNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.BkgTranNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgTranNr' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.BkgTranNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext1() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempLedger.Bkgtext1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext1' in table 'TempLedger' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempLedger.Bkgtext1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableTempLedger.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgentrydateNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgentrydateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgentrydateNull()
            Me(Me.tableTempLedger.BkgentrydateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableTempLedger.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableTempLedger.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableTempLedger.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableTempLedger.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchergrNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgvouchergrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchergrNull()
            Me(Me.tableTempLedger.BkgvouchergrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumOppNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgacctnumOppColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumOppNull()
            Me(Me.tableTempLedger.BkgacctnumOppColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtextNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgtextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtextNull()
            Me(Me.tableTempLedger.BkgtextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgFCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCCodeNull()
            Me(Me.tableTempLedger.BkgFCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCAmountNull()
            Me(Me.tableTempLedger.BkgFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCCNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCCNull()
            Me(Me.tableTempLedger.BkgCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCONull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgCOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCONull()
            Me(Me.tableTempLedger.BkgCOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgExchRateNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgExchRateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgExchRateNull()
            Me(Me.tableTempLedger.BkgExchRateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableTempLedger.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTranNrNull() As Boolean
            Return Me.IsNull(Me.tableTempLedger.BkgTranNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTranNrNull()
            Me(Me.tableTempLedger.BkgTranNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtext1Null() As Boolean
            Return Me.IsNull(Me.tableTempLedger.Bkgtext1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtext1Null()
            Me(Me.tableTempLedger.Bkgtext1Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempCCCO1Row
        Inherits Global.System.Data.DataRow
        
        Private tableTempCCCO1 As TempCCCO1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempCCCO1 = CType(Me.Table,TempCCCO1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Return CType(Me(Me.tableTempCCCO1.BkgacctnumColumn),String)
            End Get
            Set
                Me(Me.tableTempCCCO1.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempCCCO1.SumOfSumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgamountDebit' in table 'TempCCCO1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCCCO1.SumOfSumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempCCCO1.SumOfSumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgamountCredit' in table 'TempCCCO1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCCCO1.SumOfSumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfSumOfBkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempCCCO1.SumOfSumOfBkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfSumOfBkgFCAmount' in table 'TempCCCO1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCCCO1.SumOfSumOfBkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableTempCCCO1.SumOfSumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgamountDebitNull()
            Me(Me.tableTempCCCO1.SumOfSumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableTempCCCO1.SumOfSumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgamountCreditNull()
            Me(Me.tableTempCCCO1.SumOfSumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfSumOfBkgFCAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempCCCO1.SumOfSumOfBkgFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfSumOfBkgFCAmountNull()
            Me(Me.tableTempCCCO1.SumOfSumOfBkgFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempCostSharingRow
        Inherits Global.System.Data.DataRow
        
        Private tableTempCostSharing As TempCostSharingDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTempCostSharing = CType(Me.Table,TempCostSharingDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempCostSharing.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'TempCostSharing' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCostSharing.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempCostSharing.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'TempCostSharing' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCostSharing.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempCostSharing.DeprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr' in table 'TempCostSharing' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempCostSharing.DeprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempCostSharing.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableTempCostSharing.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableTempCostSharing.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableTempCostSharing.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableTempCostSharing.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableTempCostSharing.DeprColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLG004Row
        Inherits Global.System.Data.DataRow
        
        Private tableMLG004 As MLG004DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLG004 = CType(Me.Table,MLG004DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattype() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VattypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattype' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VattypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VattextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VattextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatpercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatpercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatpercent' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatpercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatnumvat() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatnumvatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatnumvat' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatnumvatColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
