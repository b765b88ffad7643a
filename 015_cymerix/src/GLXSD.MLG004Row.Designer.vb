Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLG004Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatinclu() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatincluColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatinclu' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatincluColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatdeduct() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatdeductColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatdeduct' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatdeductColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatdeductp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatdeductpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatdeductp' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatdeductpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatinvest() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatinvestColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatinvest' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatinvestColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATKZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VATKZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATKZ' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VATKZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vattext2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext2' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vattext2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vattext3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext3' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vattext3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatcat() As String
            Get
                Return CType(Me(Me.tableMLG004.VatcatColumn),String)
            End Get
            Set
                Me(Me.tableMLG004.VatcatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatpercent2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vatpercent2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatpercent2' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vatpercent2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatdate2() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vatdate2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatdate2' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vatdate2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VattextB() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VattextBColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VattextB' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VattextBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext2B() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vattext2BColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext2B' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vattext2BColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext3B() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.Vattext3BColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext3B' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.Vattext3BColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VatUrproduktion() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLG004.VatUrproduktionColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VatUrproduktion' in table 'MLG004' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG004.VatUrproduktionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattypeNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VattypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattypeNull()
            Me(Me.tableMLG004.VattypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VattextColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextNull()
            Me(Me.tableMLG004.VattextColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatpercentNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatpercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatpercentNull()
            Me(Me.tableMLG004.VatpercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatnumvatNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatnumvatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatnumvatNull()
            Me(Me.tableMLG004.VatnumvatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatincluNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatincluColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatincluNull()
            Me(Me.tableMLG004.VatincluColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatdeductNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatdeductColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatdeductNull()
            Me(Me.tableMLG004.VatdeductColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatdeductpNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatdeductpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatdeductpNull()
            Me(Me.tableMLG004.VatdeductpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatinvestNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatinvestColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatinvestNull()
            Me(Me.tableMLG004.VatinvestColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableMLG004.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLG004.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableMLG004.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableMLG004.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVATKZNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VATKZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVATKZNull()
            Me(Me.tableMLG004.VATKZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattext2Null() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vattext2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattext2Null()
            Me(Me.tableMLG004.Vattext2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattext3Null() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vattext3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattext3Null()
            Me(Me.tableMLG004.Vattext3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatpercent2Null() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vatpercent2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatpercent2Null()
            Me(Me.tableMLG004.Vatpercent2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatdate2Null() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vatdate2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatdate2Null()
            Me(Me.tableMLG004.Vatdate2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattextBNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VattextBColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattextBNull()
            Me(Me.tableMLG004.VattextBColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattext2BNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vattext2BColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattext2BNull()
            Me(Me.tableMLG004.Vattext2BColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVattext3BNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.Vattext3BColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVattext3BNull()
            Me(Me.tableMLG004.Vattext3BColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatUrproduktionNull() As Boolean
            Return Me.IsNull(Me.tableMLG004.VatUrproduktionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatUrproduktionNull()
            Me(Me.tableMLG004.VatUrproduktionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Temp_tblVAT3Row
        Inherits Global.System.Data.DataRow
        
        Private tableTemp_tblVAT3 As Temp_tblVAT3DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTemp_tblVAT3 = CType(Me.Table,Temp_tblVAT3DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgVATCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATCode' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgVATCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATIncl() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgVATInclColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATIncl' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgVATInclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattext() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.VattextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattext' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.VattextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountDebit' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgamountCredit' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgVATBase() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgVATBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgVATBase' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgVATBaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatnumvat() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.VatnumvatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatnumvat' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.VatnumvatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vattype() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.VattypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vattype' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.VattypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VATKZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.VATKZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VATKZ' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.VATKZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoucher() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgvoucherColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoucher' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgvoucherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvouchseq() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgvouchseqColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvouchseq' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgvouchseqColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BkgText() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgTextColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BkgText' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgTextColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvoudate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgvoudateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvoudate' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgvoudateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bkgvatpercent() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTemp_tblVAT3.BkgvatpercentColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bkgvatpercent' in table 'Temp_tblVAT3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemp_tblVAT3.BkgvatpercentColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
