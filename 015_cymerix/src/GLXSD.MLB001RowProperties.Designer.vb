Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLB001Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyTolAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyTolAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyTolAmount' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyTolAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyTolDays() As Short
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyTolDaysColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyTolDays' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyTolDaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyVATOnPayment() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyVATOnPaymentColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyVATOnPayment' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyVATOnPaymentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyVESRNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyVESRNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyVESRNr' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyVESRNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpynum() As Integer
            Get
                Return CType(Me(Me.tableMLB001.CpynumColumn),Integer)
            End Get
            Set
                Me(Me.tableMLB001.CpynumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyshon() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyshonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyshon' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyshonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyname() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpynameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyname' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpynameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyaddr1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpyaddr1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyaddr1' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpyaddr1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyaddr2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpyaddr2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyaddr2' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpyaddr2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyaddr3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpyaddr3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyaddr3' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpyaddr3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyaddr4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpyaddr4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyaddr4' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpyaddr4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycount() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpycountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycount' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpycountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyzipc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyzipcColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyzipc' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyzipcColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyplace() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyplaceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyplace' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyplaceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyphone() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyphoneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyphone' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyphoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyfax() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyfaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyfax' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyfaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpytelex() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpytelexColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpytelex' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpytelexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycellu() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpycelluColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycellu' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpycelluColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpypager() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpypagerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpypager' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpypagerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpypaswr() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpypaswrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpypaswr' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpypaswrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpymdb() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpymdbColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpymdb' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpymdbColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm1' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm2' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm3' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycomm4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpycomm4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycomm4' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpycomm4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyvatrefund() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyvatrefundColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyvatrefund' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyvatrefundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpycurr() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpycurrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpycurr' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpycurrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyround() As Short
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyroundColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyround' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyroundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyvesr5digit() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.Cpyvesr5digitColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyvesr5digit' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.Cpyvesr5digitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpybirreg() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpybirregColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpybirreg' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpybirregColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyUseExchMLF010() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyUseExchMLF010Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyUseExchMLF010' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyUseExchMLF010Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyTrusteeExprtDone() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyTrusteeExprtDoneColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyTrusteeExprtDone' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyTrusteeExprtDoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyBankBC() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyBankBCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyBankBC' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyBankBCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyDBPassword() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyDBPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyDBPassword' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyDBPasswordColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cpyvatnum() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyvatnumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpyvatnum' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyvatnumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CpyEmail() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.CpyEmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CpyEmail' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.CpyEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HDMF() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.HDMFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HDMF' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.HDMFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PHIC() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.PHICColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PHIC' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.PHICColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SSS() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.SSSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SSS' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.SSSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TIN() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.TINColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TIN' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.TINColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AmendedReturn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.AmendedReturnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmendedReturn' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.AmendedReturnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TaxWithHeld() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.TaxWithHeldColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxWithHeld' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.TaxWithHeldColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
