Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts4Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKindNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.KindColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKindNull()
            Me(Me.tableChart_of_Accounts4.KindColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_ClassNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.ClassColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_ClassNull()
            Me(Me.tableChart_of_Accounts4.ClassColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupNull()
            Me(Me.tableChart_of_Accounts4.GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSubgroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.SubgroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSubgroupNull()
            Me(Me.tableChart_of_Accounts4.SubgroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVat_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Vat_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVat_Group_FlagNull()
            Me(Me.tableChart_of_Accounts4.Vat_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_Group_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Depr_Group_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_Group_FlagNull()
            Me(Me.tableChart_of_Accounts4.Depr_Group_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableChart_of_Accounts4.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatCatNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.VatCatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatCatNull()
            Me(Me.tableChart_of_Accounts4.VatCatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.LockedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedNull()
            Me(Me.tableChart_of_Accounts4.LockedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDepr_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Depr_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDepr_AccountNull()
            Me(Me.tableChart_of_Accounts4.Depr_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableChart_of_Accounts4.DeprColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_1Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Comment_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_1Null()
            Me(Me.tableChart_of_Accounts4.Comment_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsComment_2Null() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Comment_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetComment_2Null()
            Me(Me.tableChart_of_Accounts4.Comment_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAllow_FCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Allow_FCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAllow_FCNull()
            Me(Me.tableChart_of_Accounts4.Allow_FCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFC_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.FC_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFC_CodeNull()
            Me(Me.tableChart_of_Accounts4.FC_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDefault_GroupNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Default_GroupColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDefault_GroupNull()
            Me(Me.tableChart_of_Accounts4.Default_GroupColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSett_AccountNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Sett_AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSett_AccountNull()
            Me(Me.tableChart_of_Accounts4.Sett_AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Cost_CenterColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_CenterNull()
            Me(Me.tableChart_of_Accounts4.Cost_CenterColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CC_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_NeededNull()
            Me(Me.tableChart_of_Accounts4.CC_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CC_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_FixedNull()
            Me(Me.tableChart_of_Accounts4.CC_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCC_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CC_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts4.CC_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Cost_ObjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableChart_of_Accounts4.Cost_ObjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CO_NeededColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_NeededNull()
            Me(Me.tableChart_of_Accounts4.CO_NeededColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CO_FixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_FixedNull()
            Me(Me.tableChart_of_Accounts4.CO_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CO_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts4.CO_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Skip_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableChart_of_Accounts4.Skip_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductiveNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.ProductiveColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductiveNull()
            Me(Me.tableChart_of_Accounts4.ProductiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBAB_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.BAB_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBAB_CodeNull()
            Me(Me.tableChart_of_Accounts4.BAB_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableChart_of_Accounts4.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_of_Accounts4.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_of_Accounts4.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_of_Accounts4.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreCCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.preCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreCCNull()
            Me(Me.tableChart_of_Accounts4.preCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.TranscientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTranscientNull()
            Me(Me.tableChart_of_Accounts4.TranscientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.LockedUntilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedUntilNull()
            Me(Me.tableChart_of_Accounts4.LockedUntilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportDescNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.ReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportDescNull()
            Me(Me.tableChart_of_Accounts4.ReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkKANull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.LinkKAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkKANull()
            Me(Me.tableChart_of_Accounts4.LinkKAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.BruttogewinnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableChart_of_Accounts4.BruttogewinnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcMethodNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CalcMethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcMethodNull()
            Me(Me.tableChart_of_Accounts4.CalcMethodColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixHeaderRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixHeader As MLGMatrixHeaderDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixHeader = CType(Me.Table,MLGMatrixHeaderDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc1' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc2' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc3' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc4' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc5() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc5' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc6() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc6' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc7() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc7' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc8() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc8' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc9() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc9' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc10() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc10' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc11() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc11' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc12() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc12' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc13() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc13' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc14() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc14' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc15() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc15Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc15' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc16() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc16Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc16' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc17() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc17' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc17Column) = value
            End Set
        End Property
        
    End Class
    
End Class
