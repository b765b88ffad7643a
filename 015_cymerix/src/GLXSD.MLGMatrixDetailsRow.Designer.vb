Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixHeaderRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount8Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount9Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount10Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount11Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount11Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount12Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount12Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount13Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount13Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount14Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount14Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount14Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount15Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount15Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount15Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount15Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount16Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount16Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount16Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount16Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount17Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount17Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount17Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount17Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount18Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount18Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount18Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount18Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount19Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount19Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount19Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount19Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatrixHAmount20Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.MatrixHAmount20Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatrixHAmount20Null()
            Me(Me.tableMLGMatrixHeader.MatrixHAmount20Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHeaderCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixHeader.HeaderCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHeaderCodeNull()
            Me(Me.tableMLGMatrixHeader.HeaderCodeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class OPList_SupportRow
        Inherits Global.System.Data.DataRow
        
        Private tableOPList_Support As OPList_SupportDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOPList_Support = CType(Me.Table,OPList_SupportDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Nr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOPList_Support.NrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nr' in table 'OPList Support' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOPList_Support.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Process_Date() As Date
            Get
                Try 
                    Return CType(Me(Me.tableOPList_Support.Process_DateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Process Date' in table 'OPList Support' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOPList_Support.Process_DateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GL_Balance() As Double
            Get
                Try 
                    Return CType(Me(Me.tableOPList_Support.GL_BalanceColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GL Balance' in table 'OPList Support' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOPList_Support.GL_BalanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OP_Amount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableOPList_Support.OP_AmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OP Amount' in table 'OPList Support' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOPList_Support.OP_AmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Difference() As Double
            Get
                Try 
                    Return CType(Me(Me.tableOPList_Support.DifferenceColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Difference' in table 'OPList Support' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOPList_Support.DifferenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNrNull() As Boolean
            Return Me.IsNull(Me.tableOPList_Support.NrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNrNull()
            Me(Me.tableOPList_Support.NrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProcess_DateNull() As Boolean
            Return Me.IsNull(Me.tableOPList_Support.Process_DateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProcess_DateNull()
            Me(Me.tableOPList_Support.Process_DateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGL_BalanceNull() As Boolean
            Return Me.IsNull(Me.tableOPList_Support.GL_BalanceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGL_BalanceNull()
            Me(Me.tableOPList_Support.GL_BalanceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOP_AmountNull() As Boolean
            Return Me.IsNull(Me.tableOPList_Support.OP_AmountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOP_AmountNull()
            Me(Me.tableOPList_Support.OP_AmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDifferenceNull() As Boolean
            Return Me.IsNull(Me.tableOPList_Support.DifferenceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDifferenceNull()
            Me(Me.tableOPList_Support.DifferenceColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrixDetailsRow
        Inherits Global.System.Data.DataRow
        
        Private tableMLGMatrixDetails As MLGMatrixDetailsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMLGMatrixDetails = CType(Me.Table,MLGMatrixDetailsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.CCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.CCCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount11' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PercentAmount12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount12' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PercentAmount12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PreCC1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PreCC1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreCC1' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PreCC1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PreCC2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PreCC2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreCC2' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PreCC2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PreCC3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PreCC3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreCC3' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PreCC3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PreCC4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PreCC4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreCC4' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PreCC4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PreCC5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.PreCC5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PreCC5' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.PreCC5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCOAccounts() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.CCCOAccountsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCOAccounts' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.CCCOAccountsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCODescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrixDetails.CCCODescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCODescription' in table 'MLGMatrixDetails' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrixDetails.CCCODescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.CCCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrixDetails.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount1Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrixDetails.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixDetails.PercentAmount7Column)
        End Function
    End Class
    
End Class
