Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLB001Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property WithHoldingAgent() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.WithHoldingAgentColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WithHoldingAgent' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.WithHoldingAgentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TaxTreaty() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.TaxTreatyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxTreaty' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.TaxTreatyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LineBusiness() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.LineBusinessColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineBusiness' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.LineBusinessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RDOCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.RDOCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RDOCode' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.RDOCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TaxTreatyYes() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLB001.TaxTreatyYesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxTreatyYes' in table 'MLB001' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLB001.TaxTreatyYesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyAdvAccountNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyAdvAccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyAdvAccountNull()
            Me(Me.tableMLB001.CpyAdvAccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyBCNrNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyBCNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyBCNrNull()
            Me(Me.tableMLB001.CpyBCNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyBESRNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyBESRColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyBESRNull()
            Me(Me.tableMLB001.CpyBESRColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm10Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm10Null()
            Me(Me.tableMLB001.Cpycomm10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm5Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm5Null()
            Me(Me.tableMLB001.Cpycomm5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm6Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm6Null()
            Me(Me.tableMLB001.Cpycomm6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm7Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm7Null()
            Me(Me.tableMLB001.Cpycomm7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm8Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm8Null()
            Me(Me.tableMLB001.Cpycomm8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm9Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm9Null()
            Me(Me.tableMLB001.Cpycomm9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyDiscAccountNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyDiscAccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyDiscAccountNull()
            Me(Me.tableMLB001.CpyDiscAccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyDTAidNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyDTAidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyDTAidNull()
            Me(Me.tableMLB001.CpyDTAidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyEnableDTANull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyEnableDTAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyEnableDTANull()
            Me(Me.tableMLB001.CpyEnableDTAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyEnableESRNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyEnableESRColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyEnableESRNull()
            Me(Me.tableMLB001.CpyEnableESRColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyESRAccountNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyESRAccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyESRAccountNull()
            Me(Me.tableMLB001.CpyESRAccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyESRPNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyESRPColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyESRPNull()
            Me(Me.tableMLB001.CpyESRPColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyTNNrNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyTNNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyTNNrNull()
            Me(Me.tableMLB001.CpyTNNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyTolAmountNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyTolAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyTolAmountNull()
            Me(Me.tableMLB001.CpyTolAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyTolDaysNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyTolDaysColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyTolDaysNull()
            Me(Me.tableMLB001.CpyTolDaysColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyVATOnPaymentNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyVATOnPaymentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyVATOnPaymentNull()
            Me(Me.tableMLB001.CpyVATOnPaymentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyVESRNrNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyVESRNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyVESRNrNull()
            Me(Me.tableMLB001.CpyVESRNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyshonNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyshonColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyshonNull()
            Me(Me.tableMLB001.CpyshonColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpynameNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpynameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpynameNull()
            Me(Me.tableMLB001.CpynameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyaddr1Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpyaddr1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyaddr1Null()
            Me(Me.tableMLB001.Cpyaddr1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyaddr2Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpyaddr2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyaddr2Null()
            Me(Me.tableMLB001.Cpyaddr2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyaddr3Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpyaddr3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyaddr3Null()
            Me(Me.tableMLB001.Cpyaddr3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyaddr4Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpyaddr4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyaddr4Null()
            Me(Me.tableMLB001.Cpyaddr4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycountNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpycountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycountNull()
            Me(Me.tableMLB001.CpycountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyzipcNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyzipcColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyzipcNull()
            Me(Me.tableMLB001.CpyzipcColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyplaceNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyplaceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyplaceNull()
            Me(Me.tableMLB001.CpyplaceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyphoneNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyphoneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyphoneNull()
            Me(Me.tableMLB001.CpyphoneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyfaxNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyfaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyfaxNull()
            Me(Me.tableMLB001.CpyfaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpytelexNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpytelexColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpytelexNull()
            Me(Me.tableMLB001.CpytelexColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycelluNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpycelluColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycelluNull()
            Me(Me.tableMLB001.CpycelluColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpypagerNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpypagerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpypagerNull()
            Me(Me.tableMLB001.CpypagerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpypaswrNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpypaswrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpypaswrNull()
            Me(Me.tableMLB001.CpypaswrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpymdbNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpymdbColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpymdbNull()
            Me(Me.tableMLB001.CpymdbColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm1Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm1Null()
            Me(Me.tableMLB001.Cpycomm1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm2Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm2Null()
            Me(Me.tableMLB001.Cpycomm2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm3Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm3Null()
            Me(Me.tableMLB001.Cpycomm3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycomm4Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpycomm4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycomm4Null()
            Me(Me.tableMLB001.Cpycomm4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyvatrefundNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyvatrefundColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyvatrefundNull()
            Me(Me.tableMLB001.CpyvatrefundColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpycurrNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpycurrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpycurrNull()
            Me(Me.tableMLB001.CpycurrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyroundNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyroundColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyroundNull()
            Me(Me.tableMLB001.CpyroundColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableMLB001.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLB001.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableMLB001.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableMLB001.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyvesr5digitNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.Cpyvesr5digitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyvesr5digitNull()
            Me(Me.tableMLB001.Cpyvesr5digitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpybirregNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpybirregColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpybirregNull()
            Me(Me.tableMLB001.CpybirregColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyUseExchMLF010Null() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyUseExchMLF010Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyUseExchMLF010Null()
            Me(Me.tableMLB001.CpyUseExchMLF010Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyTrusteeExprtDoneNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyTrusteeExprtDoneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyTrusteeExprtDoneNull()
            Me(Me.tableMLB001.CpyTrusteeExprtDoneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyBankBCNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyBankBCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyBankBCNull()
            Me(Me.tableMLB001.CpyBankBCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyDBPasswordNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyDBPasswordColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyDBPasswordNull()
            Me(Me.tableMLB001.CpyDBPasswordColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyvatnumNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyvatnumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyvatnumNull()
            Me(Me.tableMLB001.CpyvatnumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpyEmailNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.CpyEmailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpyEmailNull()
            Me(Me.tableMLB001.CpyEmailColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHDMFNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.HDMFColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHDMFNull()
            Me(Me.tableMLB001.HDMFColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPHICNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.PHICColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPHICNull()
            Me(Me.tableMLB001.PHICColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSSSNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.SSSColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSSSNull()
            Me(Me.tableMLB001.SSSColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTINNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.TINColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTINNull()
            Me(Me.tableMLB001.TINColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmendedReturnNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.AmendedReturnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmendedReturnNull()
            Me(Me.tableMLB001.AmendedReturnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTaxWithHeldNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.TaxWithHeldColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTaxWithHeldNull()
            Me(Me.tableMLB001.TaxWithHeldColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsWithHoldingAgentNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.WithHoldingAgentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetWithHoldingAgentNull()
            Me(Me.tableMLB001.WithHoldingAgentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTaxTreatyNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.TaxTreatyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTaxTreatyNull()
            Me(Me.tableMLB001.TaxTreatyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLineBusinessNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.LineBusinessColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLineBusinessNull()
            Me(Me.tableMLB001.LineBusinessColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
