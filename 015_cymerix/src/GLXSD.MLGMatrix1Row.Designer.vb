Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblTemp26Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgExchRateNull()
            Me(Me.tabletblTemp26.BkgExchRateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATBaseNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATBaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATBaseNull()
            Me(Me.tabletblTemp26.BkgVATBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATCodeNull()
            Me(Me.tabletblTemp26.BkgVATCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPercentNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATPercentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPercentNull()
            Me(Me.tabletblTemp26.BkgVATPercentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATInclNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATInclColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATInclNull()
            Me(Me.tabletblTemp26.BkgVATInclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATFixedNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATFixedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATFixedNull()
            Me(Me.tabletblTemp26.BkgVATFixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgOriginNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgOriginColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgOriginNull()
            Me(Me.tabletblTemp26.BkgOriginColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPaidNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATPaidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPaidNull()
            Me(Me.tabletblTemp26.BkgVATPaidColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVATPaidDateNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVATPaidDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVATPaidDateNull()
            Me(Me.tabletblTemp26.BkgVATPaidDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCCNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCCNull()
            Me(Me.tabletblTemp26.BkgCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgCONull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgCOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgCONull()
            Me(Me.tabletblTemp26.BkgCOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgvoucher1Null() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Bkgvoucher1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgvoucher1Null()
            Me(Me.tabletblTemp26.Bkgvoucher1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgtext1Null() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Bkgtext1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgtext1Null()
            Me(Me.tabletblTemp26.Bkgtext1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tabletblTemp26.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tabletblTemp26.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tabletblTemp26.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tabletblTemp26.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBkgVatpUsedNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.BkgVatpUsedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBkgVatpUsedNull()
            Me(Me.tabletblTemp26.BkgVatpUsedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsICCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.ICCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetICCodeNull()
            Me(Me.tabletblTemp26.ICCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTFlagNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp26.TFlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTFlagNull()
            Me(Me.tabletblTemp26.TFlagColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp28Row
        Inherits Global.System.Data.DataRow
        
        Private tabletblTemp28 As tblTemp28DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTemp28 = CType(Me.Table,tblTemp28DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Account() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp28.AccountColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Account' in table 'tblTemp28' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp28.AccountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountDebit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp28.SumOfBkgamountDebitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountDebit' in table 'tblTemp28' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp28.SumOfBkgamountDebitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBkgamountCredit() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp28.SumOfBkgamountCreditColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBkgamountCredit' in table 'tblTemp28' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp28.SumOfBkgamountCreditColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SumOfBudgetAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblTemp28.SumOfBudgetAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SumOfBudgetAmount' in table 'tblTemp28' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTemp28.SumOfBudgetAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAccountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp28.AccountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAccountNull()
            Me(Me.tabletblTemp28.AccountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountDebitNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp28.SumOfBkgamountDebitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountDebitNull()
            Me(Me.tabletblTemp28.SumOfBkgamountDebitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBkgamountCreditNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp28.SumOfBkgamountCreditColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBkgamountCreditNull()
            Me(Me.tabletblTemp28.SumOfBkgamountCreditColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSumOfBudgetAmountNull() As Boolean
            Return Me.IsNull(Me.tabletblTemp28.SumOfBudgetAmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSumOfBudgetAmountNull()
            Me(Me.tabletblTemp28.SumOfBudgetAmountColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLG_TempCSRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLG_TempCS As MLG_TempCSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLG_TempCS = CType(Me.Table,MLG_TempCSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG_TempCS.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'MLG_TempCS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG_TempCS.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLG_TempCS.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'MLG_TempCS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG_TempCS.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Depr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLG_TempCS.DeprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depr' in table 'MLG_TempCS' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLG_TempCS.DeprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLG_TempCS.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableMLG_TempCS.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableMLG_TempCS.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableMLG_TempCS.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeprNull() As Boolean
            Return Me.IsNull(Me.tableMLG_TempCS.DeprColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeprNull()
            Me(Me.tableMLG_TempCS.DeprColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrix1Row
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrix1 As MLGMatrix1DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrix1 = CType(Me.Table,MLGMatrix1DataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.CCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.CCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount11' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix1.PercentAmount12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount12' in table 'MLGMatrix1' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix1.PercentAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.CCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrix1.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount1Null()
            Me(Me.tableMLGMatrix1.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrix1.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrix1.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrix1.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrix1.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrix1.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrix1.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
