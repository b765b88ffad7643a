Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixDetailsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount11Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount12Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreCC1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PreCC1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreCC1Null()
            Me(Me.tableMLGMatrixDetails.PreCC1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreCC2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PreCC2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreCC2Null()
            Me(Me.tableMLGMatrixDetails.PreCC2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreCC3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PreCC3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreCC3Null()
            Me(Me.tableMLGMatrixDetails.PreCC3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreCC4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PreCC4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreCC4Null()
            Me(Me.tableMLGMatrixDetails.PreCC4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPreCC5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PreCC5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPreCC5Null()
            Me(Me.tableMLGMatrixDetails.PreCC5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCOAccountsNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.CCCOAccountsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCOAccountsNull()
            Me(Me.tableMLGMatrixDetails.CCCOAccountsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCODescriptionNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.CCCODescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCODescriptionNull()
            Me(Me.tableMLGMatrixDetails.CCCODescriptionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGTemp_tblVAT3SubRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGTemp_tblVAT3Sub As MLGTemp_tblVAT3SubDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGTemp_tblVAT3Sub = CType(Me.Table,MLGTemp_tblVAT3SubDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.VattextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.VattextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'MLGTemp_tblVAT3Sub' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatnumvat() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.VatnumvatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatnumvat' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.VatnumvatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattype() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.VattypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattype' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.VattypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATKZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.VATKZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATKZ' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.VATKZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchseq() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgvouchseqColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgvouchseqColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgText() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgTextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgText' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgTextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvatpercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgvatpercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvatpercent' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgvatpercentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgOrigin() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgOriginColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgOrigin' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVatpUsed() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgVatpUsedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVatpUsed' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgVatpUsedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgacctnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Sub.BkgacctnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgacctnum' in table 'MLGTemp_tblVAT3Sub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Sub.BkgacctnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgVATInclColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATInclNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.VattextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.VattextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountDebitNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgamountCreditNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgVATBaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatnumvatNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.VatnumvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatnumvatNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.VatnumvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattypeNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.VattypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattypeNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.VattypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATKZNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.VATKZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATKZNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.VATKZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucherNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgvoucherColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucherNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoucherColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvouchseqNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgvouchseqColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvouchseqNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgvouchseqColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgTextNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgTextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgTextNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgTextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoudateNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgvoudateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoudateNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgvoudateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvatpercentNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgvatpercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvatpercentNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgvatpercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgOriginColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgOriginNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgVatpUsedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgacctnumNull() As Boolean
            Return Me.IsNull(Me.tableMLGTemp_tblVAT3Sub.BkgacctnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgacctnumNull()
            Me(Me.tableMLGTemp_tblVAT3Sub.BkgacctnumColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGTemp_tblVAT3FixedRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGTemp_tblVAT3Fixed As MLGTemp_tblVAT3FixedDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGTemp_tblVAT3Fixed = CType(Me.Table,MLGTemp_tblVAT3FixedDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgentrydate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgentrydateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgentrydate' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgentrydateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'MLGTemp_tblVAT3Fixed' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGTemp_tblVAT3Fixed.BkgVATCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
