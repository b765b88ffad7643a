Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempGLJournalRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTFlagNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.TFlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTFlagNull()
            Me(Me.tableTempGLJournal.TFlagColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblTemp26Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp26 As tblTemp26DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp26 = CType(Me.Table,tblTemp26DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchergr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgvouchergrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchergr' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgvouchergrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchseq() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgvouchseqColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgvouchseqColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgentrydate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgentrydateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgentrydate' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgentrydateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgacctnumOpp() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgacctnumOppColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgacctnumOpp' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgacctnumOppColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgtextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgtextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouseqvat() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgvouseqvatColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouseqvat' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgvouseqvatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgTranNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgTranNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgTranNr' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgTranNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgFCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCCode' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgFCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCAmount' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgExchRate() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgExchRateColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgExchRate' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgExchRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATPercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPercent' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATFixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATFixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATFixed' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATFixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaid() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATPaidColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaid' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATPaidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaidDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVATPaidDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaidDate' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVATPaidDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCC() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgCCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCC' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCO() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCO' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Bkgvoucher1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher1' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Bkgvoucher1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Bkgtext1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext1' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Bkgtext1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVatpUsed() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.BkgVatpUsedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.BkgVatpUsedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ICCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.ICCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ICCode' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.ICCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TFlag() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp26.TFlagColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TFlag' in table 'tblTemp26' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp26.TFlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchergrNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgvouchergrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchergrNull()
            Me(Me.tabletblTemp26.BkgvouchergrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tabletblTemp26.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgvouchseqColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tabletblTemp26.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgentrydateNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgentrydateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgentrydateNull()
            Me(Me.tabletblTemp26.BkgentrydateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tabletblTemp26.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tabletblTemp26.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumOppNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgacctnumOppColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumOppNull()
            Me(Me.tabletblTemp26.BkgacctnumOppColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtextNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgtextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtextNull()
            Me(Me.tabletblTemp26.BkgtextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tabletblTemp26.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tabletblTemp26.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouseqvatNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgvouseqvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouseqvatNull()
            Me(Me.tabletblTemp26.BkgvouseqvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTranNrNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgTranNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTranNrNull()
            Me(Me.tabletblTemp26.BkgTranNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgFCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCCodeNull()
            Me(Me.tabletblTemp26.BkgFCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCAmountNull()
            Me(Me.tabletblTemp26.BkgFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgExchRateNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgExchRateColumn)
        End Function
        
    End Class
    
End Class
