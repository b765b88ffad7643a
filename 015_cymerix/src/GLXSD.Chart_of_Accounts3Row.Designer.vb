Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts3Row
        Inherits Global.System.Data.DataRow
        
        Private tableChart_of_Accounts3 As Chart_of_Accounts3DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CO_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Not Allowed' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CO_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Skip_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Skip_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Skip Flag' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Skip_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Productive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.ProductiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Productive' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.ProductiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BAB_Code() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.BAB_CodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BAB Code' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.BAB_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.preCCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCC' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.preCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transcient() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.TranscientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transcient' in table 'Chart of Accounts3' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.TranscientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LockedUntil() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.LockedUntilColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LockedUntil' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.LockedUntilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.ReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDesc' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.ReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkKA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.LinkKAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkKA' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.LinkKAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bruttogewinn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.BruttogewinnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bruttogewinn' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.BruttogewinnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcMethod() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CalcMethodColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcMethod' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CalcMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_of_Accounts3.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_of_Accounts3.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CategoryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCategoryNull()
            Me(Me.tableChart_of_Accounts3.CategoryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKindNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.KindColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKindNull()
            Me(Me.tableChart_of_Accounts3.KindColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableChart_of_Accounts3.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableChart_of_Accounts3.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableChart_of_Accounts3.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVat_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Vat_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVat_Group_FlagNull()
            Me(Me.tableChart_of_Accounts3.Vat_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Depr_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_Group_FlagNull()
            Me(Me.tableChart_of_Accounts3.Depr_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableChart_of_Accounts3.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatCatNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.VatCatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatCatNull()
            Me(Me.tableChart_of_Accounts3.VatCatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.LockedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedNull()
            Me(Me.tableChart_of_Accounts3.LockedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Depr_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_AccountNull()
            Me(Me.tableChart_of_Accounts3.Depr_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableChart_of_Accounts3.DeprColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_1Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Comment_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_1Null()
            Me(Me.tableChart_of_Accounts3.Comment_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_2Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Comment_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_2Null()
            Me(Me.tableChart_of_Accounts3.Comment_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAllow_FCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Allow_FCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAllow_FCNull()
            Me(Me.tableChart_of_Accounts3.Allow_FCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFC_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.FC_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFC_CodeNull()
            Me(Me.tableChart_of_Accounts3.FC_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDefault_GroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Default_GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDefault_GroupNull()
            Me(Me.tableChart_of_Accounts3.Default_GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSett_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Sett_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSett_AccountNull()
            Me(Me.tableChart_of_Accounts3.Sett_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Cost_CenterColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_CenterNull()
            Me(Me.tableChart_of_Accounts3.Cost_CenterColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CC_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_NeededNull()
            Me(Me.tableChart_of_Accounts3.CC_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CC_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_FixedNull()
            Me(Me.tableChart_of_Accounts3.CC_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CC_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts3.CC_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Cost_ObjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableChart_of_Accounts3.Cost_ObjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CO_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_NeededNull()
            Me(Me.tableChart_of_Accounts3.CO_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CO_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_FixedNull()
            Me(Me.tableChart_of_Accounts3.CO_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CO_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts3.CO_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Skip_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableChart_of_Accounts3.Skip_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductiveNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.ProductiveColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductiveNull()
            Me(Me.tableChart_of_Accounts3.ProductiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBAB_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.BAB_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBAB_CodeNull()
            Me(Me.tableChart_of_Accounts3.BAB_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableChart_of_Accounts3.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_of_Accounts3.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_of_Accounts3.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_of_Accounts3.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreCCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.preCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreCCNull()
            Me(Me.tableChart_of_Accounts3.preCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.TranscientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTranscientNull()
            Me(Me.tableChart_of_Accounts3.TranscientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.LockedUntilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedUntilNull()
            Me(Me.tableChart_of_Accounts3.LockedUntilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportDescNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.ReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportDescNull()
            Me(Me.tableChart_of_Accounts3.ReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkKANull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.LinkKAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkKANull()
            Me(Me.tableChart_of_Accounts3.LinkKAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.BruttogewinnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableChart_of_Accounts3.BruttogewinnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcMethodNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts3.CalcMethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcMethodNull()
            Me(Me.tableChart_of_Accounts3.CalcMethodColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Chart_of_Accounts4Row
        Inherits Global.System.Data.DataRow
        
        Private tableChart_of_Accounts4 As Chart_of_Accounts4DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableChart_of_Accounts4 = CType(Me.Table,Chart_of_Accounts4DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr() As Integer
            Get
                Return CType(Me(Me.tableChart_of_Accounts4.NrColumn),Integer)
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.NrColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
