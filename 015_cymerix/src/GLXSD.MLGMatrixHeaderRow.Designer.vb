Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class MLGMatrixHeaderRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc18() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc18' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc19() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc19' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixCodeDesc20() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixCodeDesc20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixCodeDesc20' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixCodeDesc20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount1' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount2' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount3' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount4' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount5' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount6' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount7' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount8' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount9' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount10' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount11' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount12' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount13() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount13' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount14() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount14Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount14' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount15() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount15Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount15' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount16() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount16Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount16' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount17() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount17Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount17' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount18() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount18Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount18' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount19() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount19Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount19' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatrixHAmount20() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.MatrixHAmount20Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatrixHAmount20' in table 'MLGMatrixHeader' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.MatrixHAmount20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeaderCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixHeader.HeaderCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeaderCode' in table 'MLGMatrixHeader' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixHeader.HeaderCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc1Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc2Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc3Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc4Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc5Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc6Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc7Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc8Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc9Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc10Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc11Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc12Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc13Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc13Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc14Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc14Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc15Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc15Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc15Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc16Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc16Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc16Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc16Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc17Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc17Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc17Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc17Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc18Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc18Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc18Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc18Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc19Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc19Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc19Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc19Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixCodeDesc20Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixCodeDesc20Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixCodeDesc20Null()
            Me(Me.tableMLGMatrixHeader.MatrixCodeDesc20Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount1Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount2Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount3Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount4Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount5Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount6Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount7Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
