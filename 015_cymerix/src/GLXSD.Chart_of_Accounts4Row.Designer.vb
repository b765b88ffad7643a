Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts4Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Category() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CategoryColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Category' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kind() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.KindColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kind' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.KindColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _Class() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.ClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Class' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.ClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Group' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Subgroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.SubgroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Subgroup' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.SubgroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Vat_Group_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Vat_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vat Group Flag' in table 'Chart of Accounts4' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Vat_Group_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Group_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Depr_Group_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Group Flag' in table 'Chart of Accounts4' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Depr_Group_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.TypeColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VatCat() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.VatCatColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VatCat' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.VatCatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Locked() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.LockedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Locked' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.LockedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Depr_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr Account' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Depr_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.DeprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.DeprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_1() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Comment_1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 1' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Comment_1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Comment_2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment 2' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Comment_2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Allow_FC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Allow_FCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Allow FC' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Allow_FCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FC_Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.FC_CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FC Code' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.FC_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Default_Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Default_GroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Default Group' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Default_GroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sett_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Sett_AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sett Account' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Sett_AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Center() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Cost_CenterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Center' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Cost_CenterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CC_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Needed' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CC_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CC_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Fixed' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CC_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CC_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CC Not Allowed' in table 'Chart of Accounts4' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CC_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cost_Object() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Cost_ObjectColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cost Object' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Cost_ObjectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CO_NeededColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Needed' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CO_NeededColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CO_FixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Fixed' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CO_FixedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CO_Not_AllowedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CO Not Allowed' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CO_Not_AllowedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Skip_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Skip_FlagColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Skip Flag' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Skip_FlagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Productive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.ProductiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Productive' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.ProductiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BAB_Code() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.BAB_CodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BAB Code' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.BAB_CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Entered() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Date_EnteredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Entered' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Date_EnteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Entered_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Entered_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Entered By' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Entered_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Date_Updated() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Date_UpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Date Updated' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Date_UpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Updated_By() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.Updated_ByColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Updated By' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.Updated_ByColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property preCC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.preCCColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'preCC' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.preCCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transcient() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.TranscientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transcient' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.TranscientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LockedUntil() As Date
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.LockedUntilColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LockedUntil' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.LockedUntilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReportDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.ReportDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReportDesc' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.ReportDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkKA() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.LinkKAColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkKA' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.LinkKAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Bruttogewinn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.BruttogewinnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bruttogewinn' in table 'Chart of Accounts4' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.BruttogewinnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcMethod() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts4.CalcMethodColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcMethod' in table 'Chart of Accounts4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts4.CalcMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableChart_of_Accounts4.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableChart_of_Accounts4.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts4.CategoryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCategoryNull()
            Me(Me.tableChart_of_Accounts4.CategoryColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
