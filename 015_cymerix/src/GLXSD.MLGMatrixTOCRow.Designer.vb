Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrix1Row
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrix1.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrix1.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrix1.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount11Null()
            Me(Me.tableMLGMatrix1.PercentAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix1.PercentAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount12Null()
            Me(Me.tableMLGMatrix1.PercentAmount12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixTOCRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixTOC As MLGMatrixTOCDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixTOC = CType(Me.Table,MLGMatrixTOCDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCShares() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCShares' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCSharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount1' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount2' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount3' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount4' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount5' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount6' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount7' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount8' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount9' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount10' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount11' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TOCAmount12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixTOC.TOCAmount12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOCAmount12' in table 'MLGMatrixTOC' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixTOC.TOCAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCSharesNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCSharesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCSharesNull()
            Me(Me.tableMLGMatrixTOC.TOCSharesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount1Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount2Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount3Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount4Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount5Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount6Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount7Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount8Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount9Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount10Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount11Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTOCAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixTOC.TOCAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTOCAmount12Null()
            Me(Me.tableMLGMatrixTOC.TOCAmount12Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixULRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixUL As MLGMatrixULDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixUL = CType(Me.Table,MLGMatrixULDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCShares() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.CCSharesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCShares' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.CCSharesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount1' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount2' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount3' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount4' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount5' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount6' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount7' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount8' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount9' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount10' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount11' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ULAmount12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixUL.ULAmount12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ULAmount12' in table 'MLGMatrixUL' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixUL.ULAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCSharesNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.CCSharesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCSharesNull()
            Me(Me.tableMLGMatrixUL.CCSharesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount1Null()
            Me(Me.tableMLGMatrixUL.ULAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount2Null()
            Me(Me.tableMLGMatrixUL.ULAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount3Null()
            Me(Me.tableMLGMatrixUL.ULAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount4Null()
            Me(Me.tableMLGMatrixUL.ULAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount5Null()
            Me(Me.tableMLGMatrixUL.ULAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetULAmount6Null()
            Me(Me.tableMLGMatrixUL.ULAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsULAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixUL.ULAmount7Column)
        End Function
        
    End Class
    
End Class
