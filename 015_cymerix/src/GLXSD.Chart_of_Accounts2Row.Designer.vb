Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts2Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.TypeColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VatCat() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.VatCatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VatCat' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.VatCatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Locked() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.LockedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Locked' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.LockedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Depr_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Account' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Depr_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.DeprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.DeprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_1() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Comment_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 1' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Comment_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Comment_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 2' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Comment_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Allow_FC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Allow_FCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Allow FC' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Allow_FCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FC_Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.FC_CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FC Code' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.FC_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Default_Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Default_GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Default Group' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Default_GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sett_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Sett_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sett Account' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Sett_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Center() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Cost_CenterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Center' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Cost_CenterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CC_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Needed' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CC_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CC_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Fixed' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CC_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CC_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Not Allowed' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CC_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Object() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Cost_ObjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Object' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Cost_ObjectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CO_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Needed' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CO_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CO_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Fixed' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CO_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CO_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Not Allowed' in table 'Chart of Accounts2' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CO_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Skip_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Skip_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Skip Flag' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Skip_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Productive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.ProductiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Productive' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.ProductiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BAB_Code() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.BAB_CodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BAB Code' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.BAB_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart of Accounts2' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart of Accounts2' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.preCCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCC' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.preCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transcient() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.TranscientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transcient' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.TranscientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LockedUntil() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.LockedUntilColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LockedUntil' in table 'Chart of Accounts2' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.LockedUntilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.ReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDesc' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.ReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkKA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.LinkKAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkKA' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.LinkKAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bruttogewinn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.BruttogewinnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bruttogewinn' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.BruttogewinnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcMethod() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CalcMethodColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcMethod' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CalcMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_of_Accounts2.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_of_Accounts2.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CategoryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCategoryNull()
            Me(Me.tableChart_of_Accounts2.CategoryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKindNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.KindColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKindNull()
            Me(Me.tableChart_of_Accounts2.KindColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableChart_of_Accounts2.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableChart_of_Accounts2.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableChart_of_Accounts2.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVat_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Vat_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVat_Group_FlagNull()
            Me(Me.tableChart_of_Accounts2.Vat_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Depr_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_Group_FlagNull()
            Me(Me.tableChart_of_Accounts2.Depr_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableChart_of_Accounts2.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatCatNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.VatCatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatCatNull()
            Me(Me.tableChart_of_Accounts2.VatCatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.LockedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedNull()
            Me(Me.tableChart_of_Accounts2.LockedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Depr_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_AccountNull()
            Me(Me.tableChart_of_Accounts2.Depr_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableChart_of_Accounts2.DeprColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_1Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Comment_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_1Null()
            Me(Me.tableChart_of_Accounts2.Comment_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_2Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Comment_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_2Null()
            Me(Me.tableChart_of_Accounts2.Comment_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAllow_FCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Allow_FCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAllow_FCNull()
            Me(Me.tableChart_of_Accounts2.Allow_FCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFC_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.FC_CodeColumn)
        End Function
        
    End Class
    
End Class
