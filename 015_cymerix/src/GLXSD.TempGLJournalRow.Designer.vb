Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempGLJournalRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgTranNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgTranNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgTranNr' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgTranNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgFCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCCode' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgFCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgFCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgFCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgFCAmount' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgFCAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgExchRate() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgExchRateColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgExchRate' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgExchRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATPercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPercent' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATPercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATFixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATFixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATFixed' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATFixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaid() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATPaidColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaid' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATPaidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATPaidDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVATPaidDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATPaidDate' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVATPaidDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgCCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCC' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgCO() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgCOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgCO' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher1() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Bkgvoucher1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher1' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Bkgvoucher1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgtext1() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Bkgtext1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgtext1' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Bkgtext1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVatpUsed() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.BkgVatpUsedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.BkgVatpUsedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ICCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.ICCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ICCode' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.ICCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TFlag() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTempGLJournal.TFlagColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TFlag' in table 'TempGLJournal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTempGLJournal.TFlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchergrNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgvouchergrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchergrNull()
            Me(Me.tableTempGLJournal.BkgvouchergrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableTempGLJournal.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgvouchseqColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tableTempGLJournal.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgentrydateNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgentrydateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgentrydateNull()
            Me(Me.tableTempGLJournal.BkgentrydateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableTempGLJournal.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableTempGLJournal.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumOppNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgacctnumOppColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumOppNull()
            Me(Me.tableTempGLJournal.BkgacctnumOppColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtextNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgtextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtextNull()
            Me(Me.tableTempGLJournal.BkgtextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableTempGLJournal.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableTempGLJournal.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouseqvatNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgvouseqvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouseqvatNull()
            Me(Me.tableTempGLJournal.BkgvouseqvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTranNrNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgTranNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTranNrNull()
            Me(Me.tableTempGLJournal.BkgTranNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgFCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCCodeNull()
            Me(Me.tableTempGLJournal.BkgFCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgFCAmountNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgFCAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgFCAmountNull()
            Me(Me.tableTempGLJournal.BkgFCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgExchRateNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgExchRateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgExchRateNull()
            Me(Me.tableTempGLJournal.BkgExchRateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATBaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tableTempGLJournal.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableTempGLJournal.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPercentNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATPercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPercentNull()
            Me(Me.tableTempGLJournal.BkgVATPercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATInclColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATInclNull()
            Me(Me.tableTempGLJournal.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATFixedNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATFixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATFixedNull()
            Me(Me.tableTempGLJournal.BkgVATFixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgOriginColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgOriginNull()
            Me(Me.tableTempGLJournal.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPaidNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATPaidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPaidNull()
            Me(Me.tableTempGLJournal.BkgVATPaidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPaidDateNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVATPaidDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPaidDateNull()
            Me(Me.tableTempGLJournal.BkgVATPaidDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCCNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCCNull()
            Me(Me.tableTempGLJournal.BkgCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCONull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgCOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCONull()
            Me(Me.tableTempGLJournal.BkgCOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucher1Null() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Bkgvoucher1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucher1Null()
            Me(Me.tableTempGLJournal.Bkgvoucher1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtext1Null() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Bkgtext1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtext1Null()
            Me(Me.tableTempGLJournal.Bkgtext1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableTempGLJournal.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableTempGLJournal.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableTempGLJournal.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableTempGLJournal.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.BkgVatpUsedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tableTempGLJournal.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsICCodeNull() As Boolean
            Return Me.IsNull(Me.tableTempGLJournal.ICCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetICCodeNull()
            Me(Me.tableTempGLJournal.ICCodeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
