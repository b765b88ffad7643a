Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixULRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount7Null()
            Me(Me.tableMLGMatrixUL.ULAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount8Null()
            Me(Me.tableMLGMatrixUL.ULAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount9Null()
            Me(Me.tableMLGMatrixUL.ULAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount10Null()
            Me(Me.tableMLGMatrixUL.ULAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount11Null()
            Me(Me.tableMLGMatrixUL.ULAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount12Null()
            Me(Me.tableMLGMatrixUL.ULAmount12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixPreCCRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixPreCC As MLGMatrixPreCCDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixPreCC = CType(Me.Table,MLGMatrixPreCCDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixPreCC.preCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCode' in table 'MLGMatrixPreCC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixPreCC.preCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixPreCC.preDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preDesc' in table 'MLGMatrixPreCC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixPreCC.preDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixPreCC.preCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreCodeNull()
            Me(Me.tableMLGMatrixPreCC.preCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreDescNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixPreCC.preDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreDescNull()
            Me(Me.tableMLGMatrixPreCC.preDescColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Chart_of_Accounts1Row
        Inherits Global.System.Data.DataRow
        
        Private tableChart_of_Accounts1 As Chart_of_Accounts1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableChart_of_Accounts1 = CType(Me.Table,Chart_of_Accounts1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr() As Integer
            Get
                Return CType(Me(Me.tableChart_of_Accounts1.NrColumn),Integer)
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Category() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CategoryColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Category' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kind() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.KindColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kind' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.KindColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _Class() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.ClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Class' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.ClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property [Group]() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Group' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Subgroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.SubgroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Subgroup' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.SubgroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vat_Group_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Vat_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vat Group Flag' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Vat_Group_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Group_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Depr_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Group Flag' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Depr_Group_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.TypeColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VatCat() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.VatCatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VatCat' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.VatCatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Locked() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.LockedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Locked' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.LockedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Depr_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Account' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Depr_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.DeprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.DeprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_1() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Comment_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 1' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Comment_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Comment_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 2' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Comment_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Allow_FC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Allow_FCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Allow FC' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Allow_FCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FC_Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.FC_CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FC Code' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.FC_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Default_Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Default_GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Default Group' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Default_GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sett_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Sett_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sett Account' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Sett_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Center() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Cost_CenterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Center' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Cost_CenterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CC_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Needed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CC_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CC_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Fixed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CC_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CC_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Not Allowed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CC_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Object() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Cost_ObjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Object' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Cost_ObjectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CO_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Needed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CO_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CO_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Fixed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CO_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.CO_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Not Allowed' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.CO_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Skip_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Skip_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Skip Flag' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Skip_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Productive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.ProductiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Productive' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.ProductiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BAB_Code() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.BAB_CodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BAB Code' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.BAB_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts1.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart of Accounts1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts1.Updated_ByColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
