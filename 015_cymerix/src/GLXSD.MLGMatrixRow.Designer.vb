Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_AccountsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_FixedNull()
            Me(Me.tableChart_of_Accounts.CO_FixedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CO_Not_AllowedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts.CO_Not_AllowedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Skip_FlagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableChart_of_Accounts.Skip_FlagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductiveNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.ProductiveColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductiveNull()
            Me(Me.tableChart_of_Accounts.ProductiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBAB_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.BAB_CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBAB_CodeNull()
            Me(Me.tableChart_of_Accounts.BAB_CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Date_EnteredColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_EnteredNull()
            Me(Me.tableChart_of_Accounts.Date_EnteredColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Entered_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_of_Accounts.Entered_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Date_UpdatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_of_Accounts.Date_UpdatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.Updated_ByColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_of_Accounts.Updated_ByColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IspreCCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.preCCColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetpreCCNull()
            Me(Me.tableChart_of_Accounts.preCCColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVatcatNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.VatcatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVatcatNull()
            Me(Me.tableChart_of_Accounts.VatcatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.TranscientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTranscientNull()
            Me(Me.tableChart_of_Accounts.TranscientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.LockedUntilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLockedUntilNull()
            Me(Me.tableChart_of_Accounts.LockedUntilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReportDescNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.ReportDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReportDescNull()
            Me(Me.tableChart_of_Accounts.ReportDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkKANull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.LinkKAColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkKANull()
            Me(Me.tableChart_of_Accounts.LinkKAColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.BruttogewinnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableChart_of_Accounts.BruttogewinnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcMethodNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts.CalcMethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcMethodNull()
            Me(Me.tableChart_of_Accounts.CalcMethodColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrix As MLGMatrixDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrix = CType(Me.Table,MLGMatrixDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.CCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.CCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount5() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount6() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount7() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount8() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount9() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount10() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount11() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount11' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount12() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix.PercentAmount12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount12' in table 'MLGMatrix' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix.PercentAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.CCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrix.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount1Null()
            Me(Me.tableMLGMatrix.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrix.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrix.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrix.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrix.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrix.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrix.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrix.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrix.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrix.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount11Null()
            Me(Me.tableMLGMatrix.PercentAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix.PercentAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount12Null()
            Me(Me.tableMLGMatrix.PercentAmount12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixCalcRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixCalc As MLGMatrixCalcDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixCalc = CType(Me.Table,MLGMatrixCalcDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCShares() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CCSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCShares' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CCSharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue1' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue2' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue3' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue4' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue5() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue5' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue6() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue6' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue7() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue7' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue8() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue8' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue9() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue9' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue10() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue10' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue10Column) = value
            End Set
        End Property
        
    End Class
    
End Class
