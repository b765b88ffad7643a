Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempFCTransRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.FCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FCCode' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.FCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FCAmount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.FCAmountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FCAmount' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.FCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ExchRate() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.ExchRateColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExchRate' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.ExchRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.CalcAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcAmount' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.CalcAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EffAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.EffAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EffAmount' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.EffAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DiffAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.DiffAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DiffAmount' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.DiffAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Trans() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.TransColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Trans' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.TransColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Voucher() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.VoucherColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voucher' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.VoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FCAcctNum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.FCAcctNumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FCAcctNum' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.FCAcctNumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DiffAcctNum() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempFCTrans.DiffAcctNumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DiffAcctNum' in table 'TempFCTrans' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempFCTrans.DiffAcctNumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAcctNumNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.AcctNumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAcctNumNull()
            Me(Me.tableTempFCTrans.AcctNumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAcctNumOppNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.AcctNumOppColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAcctNumOppNull()
            Me(Me.tableTempFCTrans.AcctNumOppColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAcctTextNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.AcctTextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAcctTextNull()
            Me(Me.tableTempFCTrans.AcctTextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.AmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmountNull()
            Me(Me.tableTempFCTrans.AmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFCCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.FCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFCCodeNull()
            Me(Me.tableTempFCTrans.FCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFCAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.FCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFCAmountNull()
            Me(Me.tableTempFCTrans.FCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsExchRateNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.ExchRateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetExchRateNull()
            Me(Me.tableTempFCTrans.ExchRateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.CalcAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcAmountNull()
            Me(Me.tableTempFCTrans.CalcAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEffAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.EffAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEffAmountNull()
            Me(Me.tableTempFCTrans.EffAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDiffAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.DiffAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDiffAmountNull()
            Me(Me.tableTempFCTrans.DiffAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTransNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.TransColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTransNull()
            Me(Me.tableTempFCTrans.TransColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVoucherNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.VoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVoucherNull()
            Me(Me.tableTempFCTrans.VoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFCAcctNumNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.FCAcctNumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFCAcctNumNull()
            Me(Me.tableTempFCTrans.FCAcctNumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDiffAcctNumNull() As Boolean
            Return Me.IsNull(Me.tableTempFCTrans.DiffAcctNumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDiffAcctNumNull()
            Me(Me.tableTempFCTrans.DiffAcctNumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Unbal_3Row
        Inherits Global.System.Data.DataRow
        
        Private tableUnbal_3 As Unbal_3DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUnbal_3 = CType(Me.Table,Unbal_3DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchergr() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgvouchergrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchergr' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgvouchergrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchseq() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgvouchseqColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgvouchseqColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgentrydate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgentrydateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgentrydate' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgentrydateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgacctnumOpp() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgacctnumOppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgacctnumOpp' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgacctnumOppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgtextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgtextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouseqvat() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgvouseqvatColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouseqvat' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgvouseqvatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgTranNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgTranNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgTranNr' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgTranNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgFCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCCode' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgFCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCAmount' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgExchRate() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgExchRateColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgExchRate' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgExchRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATPercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPercent' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATFixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATFixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATFixed' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATFixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaid() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATPaidColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaid' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATPaidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaidDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgVATPaidDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaidDate' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgVATPaidDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCC() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgCCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCC' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCO() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnbal_3.BkgCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCO' in table 'Unbal 3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnbal_3.BkgCOColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
