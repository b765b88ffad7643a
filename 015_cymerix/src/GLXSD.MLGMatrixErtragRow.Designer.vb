Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixCalcRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue11() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue11' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CalcValue12() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCalc.CalcValue12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcValue12' in table 'MLGMatrixCalc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCalc.CalcValue12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCSharesNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CCSharesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCSharesNull()
            Me(Me.tableMLGMatrixCalc.CCSharesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue1Null()
            Me(Me.tableMLGMatrixCalc.CalcValue1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue2Null()
            Me(Me.tableMLGMatrixCalc.CalcValue2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue3Null()
            Me(Me.tableMLGMatrixCalc.CalcValue3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue4Null()
            Me(Me.tableMLGMatrixCalc.CalcValue4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue5Null()
            Me(Me.tableMLGMatrixCalc.CalcValue5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue6Null()
            Me(Me.tableMLGMatrixCalc.CalcValue6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue7Null()
            Me(Me.tableMLGMatrixCalc.CalcValue7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue8Null()
            Me(Me.tableMLGMatrixCalc.CalcValue8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue9Null()
            Me(Me.tableMLGMatrixCalc.CalcValue9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue10Null()
            Me(Me.tableMLGMatrixCalc.CalcValue10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue11Null()
            Me(Me.tableMLGMatrixCalc.CalcValue11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCalcValue12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCalc.CalcValue12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCalcValue12Null()
            Me(Me.tableMLGMatrixCalc.CalcValue12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixCORow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixCO As MLGMatrixCODataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixCO = CType(Me.Table,MLGMatrixCODataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property COCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCO.COCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'COCode' in table 'MLGMatrixCO' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCO.COCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CODesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCO.CODescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CODesc' in table 'MLGMatrixCO' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCO.CODescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AmountPerCO() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixCO.AmountPerCOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmountPerCO' in table 'MLGMatrixCO' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixCO.AmountPerCOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCOCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCO.COCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCOCodeNull()
            Me(Me.tableMLGMatrixCO.COCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCODescNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCO.CODescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCODescNull()
            Me(Me.tableMLGMatrixCO.CODescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmountPerCONull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixCO.AmountPerCOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmountPerCONull()
            Me(Me.tableMLGMatrixCO.AmountPerCOColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixErtragRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixErtrag As MLGMatrixErtragDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixErtrag = CType(Me.Table,MLGMatrixErtragDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCode' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragDesc' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO1() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO1' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO2() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO2' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO3() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO3' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO4() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO4' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO5() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO5' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO6() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO6' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO7() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO7' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO8() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO8' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO9() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO9' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO10() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO10' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO11() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO11' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ErtragCO12() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixErtrag.ErtragCO12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ErtragCO12' in table 'MLGMatrixErtrag' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixErtrag.ErtragCO12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCodeNull()
            Me(Me.tableMLGMatrixErtrag.ErtragCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragDescNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragDescNull()
            Me(Me.tableMLGMatrixErtrag.ErtragDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO1Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO2Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO3Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO4Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO5Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO6Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO7Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO8Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO9Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO10Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO11Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsErtragCO12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixErtrag.ErtragCO12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetErtragCO12Null()
            Me(Me.tableMLGMatrixErtrag.ErtragCO12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixSubRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixSub As MLGMatrixSubDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixSub = CType(Me.Table,MLGMatrixSubDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixSub.MatrixCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCode' in table 'MLGMatrixSub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixSub.MatrixCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixSub.MatrixDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixDesc' in table 'MLGMatrixSub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixSub.MatrixDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixSub.MatrixAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixAmount' in table 'MLGMatrixSub' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixSub.MatrixAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixSub.MatrixCodeColumn)
        End Function
        
    End Class
    
End Class
