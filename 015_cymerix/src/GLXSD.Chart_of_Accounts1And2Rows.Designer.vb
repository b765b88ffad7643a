Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCC As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.preCCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCC' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.preCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transcient As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.TranscientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transcient' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.TranscientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LockedUntil As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.LockedUntilColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LockedUntil' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.LockedUntilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportDesc As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.ReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDesc' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.ReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkKA As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.LinkKAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkKA' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.LinkKAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bruttogewinn As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.BruttogewinnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bruttogewinn' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.BruttogewinnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcMethod As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CalcMethodColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcMethod' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CalcMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_of_Accounts1.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_of_Accounts1.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CategoryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCategoryNull()
            Me(Me.tableChart_of_Accounts1.CategoryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKindNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.KindColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKindNull()
            Me(Me.tableChart_of_Accounts1.KindColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableChart_of_Accounts1.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableChart_of_Accounts1.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableChart_of_Accounts1.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVat_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Vat_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVat_Group_FlagNull()
            Me(Me.tableChart_of_Accounts1.Vat_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Depr_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_Group_FlagNull()
            Me(Me.tableChart_of_Accounts1.Depr_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableChart_of_Accounts1.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatCatNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.VatCatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatCatNull()
            Me(Me.tableChart_of_Accounts1.VatCatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.LockedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedNull()
            Me(Me.tableChart_of_Accounts1.LockedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Depr_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_AccountNull()
            Me(Me.tableChart_of_Accounts1.Depr_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableChart_of_Accounts1.DeprColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_1Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Comment_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_1Null()
            Me(Me.tableChart_of_Accounts1.Comment_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_2Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Comment_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_2Null()
            Me(Me.tableChart_of_Accounts1.Comment_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAllow_FCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Allow_FCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAllow_FCNull()
            Me(Me.tableChart_of_Accounts1.Allow_FCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFC_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.FC_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFC_CodeNull()
            Me(Me.tableChart_of_Accounts1.FC_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDefault_GroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Default_GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDefault_GroupNull()
            Me(Me.tableChart_of_Accounts1.Default_GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSett_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Sett_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSett_AccountNull()
            Me(Me.tableChart_of_Accounts1.Sett_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Cost_CenterColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_CenterNull()
            Me(Me.tableChart_of_Accounts1.Cost_CenterColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CC_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_NeededNull()
            Me(Me.tableChart_of_Accounts1.CC_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CC_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_FixedNull()
            Me(Me.tableChart_of_Accounts1.CC_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CC_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts1.CC_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Cost_ObjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableChart_of_Accounts1.Cost_ObjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CO_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_NeededNull()
            Me(Me.tableChart_of_Accounts1.CO_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CO_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_FixedNull()
            Me(Me.tableChart_of_Accounts1.CO_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CO_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts1.CO_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Skip_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableChart_of_Accounts1.Skip_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductiveNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.ProductiveColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductiveNull()
            Me(Me.tableChart_of_Accounts1.ProductiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBAB_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.BAB_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBAB_CodeNull()
            Me(Me.tableChart_of_Accounts1.BAB_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableChart_of_Accounts1.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_of_Accounts1.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_of_Accounts1.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_of_Accounts1.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreCCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.preCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreCCNull()
            Me(Me.tableChart_of_Accounts1.preCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.TranscientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTranscientNull()
            Me(Me.tableChart_of_Accounts1.TranscientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.LockedUntilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedUntilNull()
            Me(Me.tableChart_of_Accounts1.LockedUntilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportDescNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.ReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportDescNull()
            Me(Me.tableChart_of_Accounts1.ReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkKANull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.LinkKAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkKANull()
            Me(Me.tableChart_of_Accounts1.LinkKAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.BruttogewinnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableChart_of_Accounts1.BruttogewinnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcMethodNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts1.CalcMethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcMethodNull()
            Me(Me.tableChart_of_Accounts1.CalcMethodColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Chart_of_Accounts2Row
        Inherits Global.System.Data.DataRow
        
        Private tableChart_of_Accounts2 As Chart_of_Accounts2DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableChart_of_Accounts2 = CType(Me.Table,Chart_of_Accounts2DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr As Integer
            Get
                Return CType(Me(Me.tableChart_of_Accounts2.NrColumn),Integer)
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Category As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.CategoryColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Category' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.CategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kind As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.KindColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kind' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.KindColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _Class As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.ClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Class' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.ClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Group As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Group' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Subgroup As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.SubgroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Subgroup' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.SubgroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vat_Group_Flag As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Vat_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vat Group Flag' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Vat_Group_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Group_Flag As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts2.Depr_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Group Flag' in table 'Chart of Accounts2' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts2.Depr_Group_FlagColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
