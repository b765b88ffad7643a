' Supplies typed row members for the MLGMatrix2, MLGMatrix3 and MLGMatrix4 tables of the GLXSD
' data set, so that callers read and write cells as String or Double instead of Object.
' MLGMatrix3Row and MLGMatrix4Row expose a code column, ten numbered percent columns, an amount
' column and a description column, each paired with an Is...Null test and a Set...Null writer.
' Every member finds its column object through the row's typed table, which the constructor
' caches. Getters cast the stored cell and turn a failed cast into a StrongTypingException, so
' callers test Is...Null before reading a column that may be empty. Set...Null is the only way to
' clear a Double cell here, because the typed setters cannot carry DBNull.
Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrix2Row
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reports whether the PercentAmount10 cell of this MLGMatrix2 row holds DBNull, using
        ''' DataRow.IsNull with the column object from tableMLGMatrix2. The check reads the cell
        ''' without casting it, so it never raises the cast exception that a typed read of an empty
        ''' cell would.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.PercentAmount10Column)
        End Function
        
        ''' <summary>
        ''' Convert.DBNull is the same object as DBNull.Value. Assigning it through the row indexer
        ''' clears the cell and goes through the same column validation and change events as any
        ''' other write, so column rules such as AllowDBNull still apply.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrix2.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the CCDesc cell of this MLGMatrix2 row for DBNull in the same way, without
        ''' converting the stored value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCDescNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix2.CCDescColumn)
        End Function
        
        ''' <summary>
        ''' Clears CCDesc on the MLGMatrix2 row. After this call IsCCDescNull returns True until a
        ''' new value is written.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCDescNull()
            Me(Me.tableMLGMatrix2.CCDescColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrix3Row
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed view of Me.Table, assigned once in the constructor. Every property and null helper
        ''' below reads its column objects from this field, so the field must be set before any of
        ''' them runs.
        ''' </summary>
        Private tableMLGMatrix3 As MLGMatrix3DataTable
        
        ''' <summary>
        ''' Friend visibility and the DataRowBuilder parameter mean rows are created by the owning
        ''' table's NewRow path rather than by outside code. The builder carries the table and
        ''' record that the base DataRow binds to.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor runs first because it attaches the row to its table, and
            ' Me.Table has no value before that.
            MyBase.New(rb)
            ' CType raises InvalidCastException if the builder's table is not an
            ' MLGMatrix3DataTable, so this row type works only inside that table type.
            Me.tableMLGMatrix3 = CType(Me.Table,MLGMatrix3DataTable)
        End Sub
        
        ''' <summary>
        ''' The indexer returns Object. A stored String passes through CType unchanged, while a
        ''' DBNull cell fails the cast. That failure is rethrown as a StrongTypingException naming
        ''' the column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCode() As String
            Get
                Try 
                    ' On a deleted row the indexer itself throws DeletedRowInaccessibleException.
                    ' That exception is not an InvalidCastException, so it leaves this Try
                    ' unchanged.
                    Return CType(Me(Me.tableMLGMatrix3.CCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                ' The write goes through the DataRow indexer, which converts the value to the
                ' column's type, checks constraints and raises ColumnChanging and ColumnChanged
                ' before storing it.
                Me(Me.tableMLGMatrix3.CCCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' First of ten numbered percent properties, PercentAmount1 through PercentAmount10. All
        ''' ten follow this get/set pattern and differ only in the column object and the message
        ''' text.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount1() As Double
            Get
                Try 
                    ' Example: after PercentAmount1 = 12.5 the cell holds a boxed 12.5 and this
                    ' line returns 12.5. After SetPercentAmount1Null the cell holds DBNull, CType
                    ' raises InvalidCastException, and the caller receives a StrongTypingException
                    ' instead.
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                ' Double is a value type, so assigning Nothing to this property stores 0.0, not an
                ' empty cell. Use SetPercentAmount1Null to clear the value.
                Me(Me.tableMLGMatrix3.PercentAmount1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same read and write rules as PercentAmount1, applied to the second percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    ' The original InvalidCastException becomes the inner exception, so a caller
                    ' that catches StrongTypingException can still inspect the underlying cast
                    ' failure.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Third percent column. An empty cell makes this getter throw rather than return 0.0, so
        ''' zero and empty stay distinguishable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing here changes only the PercentAmount3 cell; the other percent columns and
                ' CCAmount keep their values.
                Me(Me.tableMLGMatrix3.PercentAmount3Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Fourth percent column, read and written through the same cached table field.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount4Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' On a row just taken from NewRow and not yet filled in, each cell holds its column
        ''' default, which is DBNull unless a default value is defined. Reading PercentAmount5
        ''' before assigning it therefore throws unless such a default exists.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter also works on a detached row; the value is kept on the row and is
                ' checked against the table when the row is added.
                Me(Me.tableMLGMatrix3.PercentAmount5Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sixth percent column, with the same null-check-before-read rule.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount6Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Seventh percent column. Its Is and Set null helpers appear further down in the same
        ''' order as these properties.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount7Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Eighth percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount8Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ninth percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount9Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the numbered percent columns. The numbering runs from 1 to 10, and there is no
        ''' PercentAmount0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.PercentAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.PercentAmount10Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CCAmount sits in its own Double column. Nothing in this class derives it from the
        ''' percent properties, so each must be set separately.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix3.CCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCAmount' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.CCAmountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CCDesc is the second String column after CCCode. As with CCCode, an empty cell makes the
        ''' getter throw rather than return Nothing or an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCDesc() As String
            Get
                Try 
                    ' CType from a DBNull Object to String fails with InvalidCastException in
                    ' Visual Basic, so this cast is what detects an empty description.
                    Return CType(Me(Me.tableMLGMatrix3.CCDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCDesc' in table 'MLGMatrix3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix3.CCDescColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Null test for CCCode. Call it before reading CCCode on rows whose code may be empty, to
        ''' avoid the StrongTypingException from the getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.CCCodeColumn)
        End Function
        
        ''' <summary>
        ''' Clears CCCode by writing DBNull through the indexer. The same change events fire as for
        ''' an ordinary value write.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrix3.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' When this returns True, reading PercentAmount1 throws. When it returns False, the cell
        ''' holds a value that the getter casts to Double.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount1Null()
            ' The way to put PercentAmount1 back into the empty state that IsPercentAmount1Null
            ' reports. Writing a number afterwards makes IsPercentAmount1Null False again.
            Me(Me.tableMLGMatrix3.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrix3.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount3Null() As Boolean
            ' Test for the third percent column, read from the row's current values through
            ' DataRow.IsNull.
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrix3.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrix3.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Fifth percent test. A freshly built row with no default for this column reports True
        ''' here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount5Column)
        End Function
        
        ''' <summary>
        ''' Clears the fifth percent column. Any later typed read of it throws until a value is
        ''' written again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrix3.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrix3.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrix3.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrix3.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null test for the ninth percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrix3.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.PercentAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrix3.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null test for CCAmount, independent of the percent columns. An empty amount can sit
        ''' beside filled percentages and the reverse.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCAmountNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.CCAmountColumn)
        End Function
        
        ''' <summary>
        ''' Clears CCAmount. Assigning Nothing to the CCAmount property would store 0.0 instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCAmountNull()
            Me(Me.tableMLGMatrix3.CCAmountColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null test for CCDesc on MLGMatrix3 rows. It uses this class's tableMLGMatrix3 column,
        ''' not the MLGMatrix2 column of the same name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCDescNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix3.CCDescColumn)
        End Function
        
        ''' <summary>
        ''' Clears CCDesc on MLGMatrix3 rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCDescNull()
            Me(Me.tableMLGMatrix3.CCDescColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class MLGMatrix4Row
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Builds an MLGMatrix4 row from its table's builder, in the same way as the MLGMatrix3
        ''' constructor above. MLGMatrix3Row and MLGMatrix4Row are separate types even though their
        ''' columns share names, so values pass between them only through code that reads one row
        ''' and writes the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast fixes the row to MLGMatrix4DataTable and throws InvalidCastException for
            ' any other table type. The column objects read below come from the field it sets.
            Me.tableMLGMatrix4 = CType(Me.Table,MLGMatrix4DataTable)
        End Sub
        
        ''' <summary>
        ''' Reads and writes the CCCode column of MLGMatrix4. An empty cell is reported as a
        ''' StrongTypingException whose message names MLGMatrix4.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.CCCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCCode' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.CCCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' First percent column of MLGMatrix4, with the same cast-and-rethrow read as the
        ''' MLGMatrix3 version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount1' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                ' Nothing stored here becomes 0.0; SetPercentAmount1Null is the way to clear the
                ' cell.
                Me(Me.tableMLGMatrix4.PercentAmount1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount2' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount3' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount4' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount4Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Fifth percent column of MLGMatrix4.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount5' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount6' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount7' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount8' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount9' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount9Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Tenth and last percent column of MLGMatrix4.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PercentAmount10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.PercentAmount10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PercentAmount10' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.PercentAmount10Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amount column of MLGMatrix4, stored apart from the percent columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCAmount() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.CCAmountColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCAmount' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.CCAmountColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Description column of MLGMatrix4. The getter throws on an empty cell, so test
        ''' IsCCDescNull before reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CCDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGMatrix4.CCDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCDesc' in table 'MLGMatrix4' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGMatrix4.CCDescColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Null test for the MLGMatrix4 code column, done without a cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.CCCodeColumn)
        End Function
        
        ''' <summary>
        ''' Clears the MLGMatrix4 code column through the indexer, so change events fire.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCCCodeNull()
            Me(Me.tableMLGMatrix4.CCCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount1Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount1Null()
            Me(Me.tableMLGMatrix4.PercentAmount1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount2Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount2Null()
            Me(Me.tableMLGMatrix4.PercentAmount2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount3Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount3Null()
            Me(Me.tableMLGMatrix4.PercentAmount3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount4Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount4Null()
            Me(Me.tableMLGMatrix4.PercentAmount4Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null test for the fifth MLGMatrix4 percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount5Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount5Null()
            Me(Me.tableMLGMatrix4.PercentAmount5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount6Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount6Null()
            Me(Me.tableMLGMatrix4.PercentAmount6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount7Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount7Null()
            Me(Me.tableMLGMatrix4.PercentAmount7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount8Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount8Null()
            Me(Me.tableMLGMatrix4.PercentAmount8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount9Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount9Null()
            Me(Me.tableMLGMatrix4.PercentAmount9Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null test for the tenth MLGMatrix4 percent column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPercentAmount10Null() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.PercentAmount10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPercentAmount10Null()
            Me(Me.tableMLGMatrix4.PercentAmount10Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reports whether CCAmount on this MLGMatrix4 row is empty. A True result means reading
        ''' CCAmount would throw StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCCAmountNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrix4.CCAmountColumn)
        End Function
        
    End Class
    
End Class
