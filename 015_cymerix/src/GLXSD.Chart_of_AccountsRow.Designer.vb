Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_AccountsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Comment_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 2' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Comment_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Allow_FC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Allow_FCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Allow FC' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Allow_FCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FC_Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.FC_CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FC Code' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.FC_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Default_Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Default_GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Default Group' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Default_GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sett_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Sett_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sett Account' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Sett_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Center() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Cost_CenterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Center' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Cost_CenterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CC_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Needed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CC_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CC_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Fixed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CC_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CC_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Not Allowed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CC_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Object() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Cost_ObjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Object' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Cost_ObjectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CO_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Needed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CO_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CO_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Fixed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CO_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CO_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Not Allowed' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CO_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Skip_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Skip_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Skip Flag' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Skip_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Productive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.ProductiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Productive' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.ProductiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BAB_Code() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.BAB_CodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BAB Code' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.BAB_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.preCCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCC' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.preCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vatcat() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.VatcatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vatcat' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.VatcatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transcient() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.TranscientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transcient' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.TranscientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LockedUntil() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.LockedUntilColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LockedUntil' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.LockedUntilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.ReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDesc' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.ReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkKA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.LinkKAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkKA' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.LinkKAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bruttogewinn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.BruttogewinnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bruttogewinn' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.BruttogewinnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcMethod() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts.CalcMethodColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcMethod' in table 'Chart of Accounts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts.CalcMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_of_Accounts.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_of_Accounts.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CategoryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCategoryNull()
            Me(Me.tableChart_of_Accounts.CategoryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKindNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.KindColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKindNull()
            Me(Me.tableChart_of_Accounts.KindColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableChart_of_Accounts.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableChart_of_Accounts.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableChart_of_Accounts.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVat_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Vat_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVat_Group_FlagNull()
            Me(Me.tableChart_of_Accounts.Vat_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Depr_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_Group_FlagNull()
            Me(Me.tableChart_of_Accounts.Depr_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableChart_of_Accounts.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.LockedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedNull()
            Me(Me.tableChart_of_Accounts.LockedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Depr_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_AccountNull()
            Me(Me.tableChart_of_Accounts.Depr_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableChart_of_Accounts.DeprColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_1Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Comment_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_1Null()
            Me(Me.tableChart_of_Accounts.Comment_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_2Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Comment_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_2Null()
            Me(Me.tableChart_of_Accounts.Comment_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAllow_FCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Allow_FCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAllow_FCNull()
            Me(Me.tableChart_of_Accounts.Allow_FCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFC_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.FC_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFC_CodeNull()
            Me(Me.tableChart_of_Accounts.FC_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDefault_GroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Default_GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDefault_GroupNull()
            Me(Me.tableChart_of_Accounts.Default_GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSett_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Sett_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSett_AccountNull()
            Me(Me.tableChart_of_Accounts.Sett_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Cost_CenterColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_CenterNull()
            Me(Me.tableChart_of_Accounts.Cost_CenterColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CC_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_NeededNull()
            Me(Me.tableChart_of_Accounts.CC_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CC_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_FixedNull()
            Me(Me.tableChart_of_Accounts.CC_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CC_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts.CC_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Cost_ObjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableChart_of_Accounts.Cost_ObjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CO_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_NeededNull()
            Me(Me.tableChart_of_Accounts.CO_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CO_FixedColumn)
        End Function
        
    End Class
    
End Class
