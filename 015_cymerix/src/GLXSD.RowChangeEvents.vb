' Provides typed data access for a DataSet subclass: null checks and null setters for two MLB001
' columns, a complete typed row for the MLGATCe table, and a set of EventArgs classes that each
' pair one typed row with a DataRowAction. Every typed getter reads its cell through the table's
' cached DataColumn objects and converts the Object to the declared type. If the cell holds
' DBNull, that conversion fails and the getter throws StrongTypingException instead of returning a
' value, so callers test IsXNull before reading. The event-argument classes store only what their
' constructor receives and expose it read-only.
Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLB001Row
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Returns True when the RDOCode cell holds DBNull, using the table reference the row keeps
        ''' in tableMLB001 to find the column object. Check this before reading the matching typed
        ''' property, because a null cell makes that property throw instead of returning a value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRDOCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.RDOCodeColumn)
        End Function
        
        ''' <summary>
        ''' Convert.DBNull is DBNull.Value, so IsRDOCodeNull returns True afterwards. The write goes
        ''' through the ordinary row indexer, so an Unchanged row becomes Modified and an Added row
        ''' stays Added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRDOCodeNull()
            Me(Me.tableMLB001.RDOCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' On a new row whose TaxTreatyYes column has no DefaultValue, the cell starts as DBNull,
        ''' so this returns True until a value is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTaxTreatyYesNull() As Boolean
            Return Me.IsNull(Me.tableMLB001.TaxTreatyYesColumn)
        End Function
        
        ''' <summary>
        ''' The null marker passes through the same indexer as any other write, so the column's
        ''' rules still apply: if the column has AllowDBNull set to False, this call throws
        ''' NoNullAllowedException instead of clearing the cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTaxTreatyYesNull()
            Me(Me.tableMLB001.TaxTreatyYesColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    ''' <summary>
    ''' Typed row over four MLGATCe columns. Each value property is paired with an IsXNull test and
    ''' a SetXNull writer, because the typed getters cannot return a null for a DBNull cell.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGATCeRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Holds the owning table, cast once to its typed class, so each accessor can reach its
        ''' DataColumn object directly instead of looking up a column by name on every read or
        ''' write.
        ''' </summary>
        Private tableMLGATCe As MLGATCeDataTable
        
        ''' <summary>
        ''' Only code in the same assembly can call this Friend constructor. DataRow requires the
        ''' DataRowBuilder that the table supplies when it creates a row, so rows of this class come
        ''' from their table and cannot be created directly with New.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is available only after MyBase.New has linked the row to its table, so this
            ' line must follow the base call. The CType throws InvalidCastException if the owning
            ' table is not an MLGATCeDataTable.
            Me.tableMLGATCe = CType(Me.Table,MLGATCeDataTable)
        End Sub
        
        ''' <summary>
        ''' Reads the current value of the ATC cell. For a row marked deleted, the indexer throws
        ''' instead of returning a value, because such a row has no current version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ATC() As String
            Get
                ' The Try narrows the failure of a DBNull cell to a single exception type. Only
                ' InvalidCastException is caught, so any other error from the indexer reaches the
                ' caller unchanged.
                Try 
                    Return CType(Me(Me.tableMLGATCe.ATCColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The original cast exception is kept as the inner exception. The message text
                    ' is fixed and names the column and table.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ATC' in table 'MLGATCe' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the indexer checks the value against the column's DataType and
                ' constraints and raises the table's column-changing events before the value is
                ' stored.
                Me(Me.tableMLGATCe.ATCColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' An empty string is a real value, distinct from DBNull. For a cell holding "", this
        ''' getter returns "" and IsATCnatureNull returns False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ATCnature() As String
            Get
                Try 
                    Return CType(Me(Me.tableMLGATCe.ATCnatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ATCnature' in table 'MLGATCe' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMLGATCe.ATCnatureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: if the cell holds 1500.5, the getter returns 1500.5. If it holds DBNull, CType
        ''' fails and the caller gets StrongTypingException, not 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ATCTaxBase() As Double
            Get
                Try 
                    ' CType from Object converts whatever the cell holds. A value of another
                    ' numeric type, or a numeric string, becomes a Double here instead of failing.
                    ' Only a value that cannot be converted, such as DBNull, reaches the Catch.
                    Return CType(Me(Me.tableMLGATCe.ATCTaxBaseColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ATCTaxBase' in table 'MLGATCe' is DBNull.", e)
                End Try
            End Get
            Set
                ' Because the property type is Double, a caller cannot assign Nothing to clear the
                ' cell. Nothing converts to 0.0, which stores a zero instead of DBNull.
                Me(Me.tableMLGATCe.ATCTaxBaseColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked sequence: setting ATCTaxRate = 0.12 stores 0.12, and IsATCTaxRateNull then
        ''' returns False. After SetATCTaxRateNull, the cell holds DBNull, IsATCTaxRateNull returns
        ''' True, and reading ATCTaxRate throws StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ATCTaxRate() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMLGATCe.ATCTaxRateColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ATCTaxRate' in table 'MLGATCe' is DBNull.", e)
                End Try
            End Get
            Set
                ' To clear this column, call SetATCTaxRateNull. Assigning 0 stores an actual zero
                ' rate.
                Me(Me.tableMLGATCe.ATCTaxRateColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Testing here costs one column lookup and raises no exception, so prefer it to catching
        ''' StrongTypingException from the ATC getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsATCNull() As Boolean
            Return Me.IsNull(Me.tableMLGATCe.ATCColumn)
        End Function
        
        ''' <summary>
        ''' After this call the ATC getter throws until a new string is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetATCNull()
            Me(Me.tableMLGATCe.ATCColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' DataRow.IsNull with a DataColumn reads the default version. Between BeginEdit and
        ''' EndEdit that is the proposed value, so the result reflects an edit that has not yet been
        ''' ended.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsATCnatureNull() As Boolean
            Return Me.IsNull(Me.tableMLGATCe.ATCnatureColumn)
        End Function
        
        ''' <summary>
        ''' Inside a BeginEdit/EndEdit block, the null is held as a proposed value. CancelEdit
        ''' discards it and restores the earlier value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetATCnatureNull()
            Me(Me.tableMLGATCe.ATCnatureColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' For this Double column, this is the only way to learn whether a value exists without
        ''' risking an exception, because the getter cannot report null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsATCTaxBaseNull() As Boolean
            Return Me.IsNull(Me.tableMLGATCe.ATCTaxBaseColumn)
        End Function
        
        ''' <summary>
        ''' Clearing the base is different from setting it to 0. After this call, IsATCTaxBaseNull
        ''' returns True. After assigning 0.0, it returns False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetATCTaxBaseNull()
            Me(Me.tableMLGATCe.ATCTaxBaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Reads the same cached column as the ATCTaxRate getter, so the two always agree about
        ''' which cell they inspect.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsATCTaxRateNull() As Boolean
            Return Me.IsNull(Me.tableMLGATCe.ATCTaxRateColumn)
        End Function
        
        ''' <summary>
        ''' Like any indexer write, RejectChanges undoes this null and AcceptChanges commits it as
        ''' the row's original value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetATCTaxRateNull()
            Me(Me.tableMLGATCe.ATCTaxRateColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    ''' <summary>
    ''' Event data that pairs one Chart_of_AccountsRow with the DataRowAction describing what
    ''' happened to it. The fields are private and the properties read-only, so both values are
    ''' fixed once the object is constructed.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_of_AccountsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Chart_of_AccountsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Neither argument is checked. A Nothing row is stored as given, and the Row property then
        ''' returns Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_of_AccountsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As Chart_of_AccountsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' MyBase.New runs EventArgs' parameterless constructor, and EventArgs holds no state, so all
    ''' of this object's data lives in the two fields below.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGMatrixRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' No check ties the action to the row's state. For example, an object built with
    ''' DataRowAction.Delete for a row that is still Unchanged keeps both values exactly as given.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixCalcRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixCalcRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixCalcRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGMatrixCalcRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The row is stored by reference. Handlers therefore see the row's values and RowState as they
    ''' are when the handler reads them, not as they were when this object was created.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixCORowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixCORow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixCORow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGMatrixCORow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataRowAction is a flags enum: Delete is 1, Change is 2, Rollback is 4, Commit is 8 and Add
    ''' is 16. A combined value such as 3 (Delete and Change together) is stored and returned
    ''' unchanged.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixErtragRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixErtragRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixErtragRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGMatrixErtragRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Under Option Strict Off, a plain DataRow variable can be passed for the row parameter
    ''' without a compile error. The narrowing cast happens at run time and throws
    ''' InvalidCastException if the object is not an MLGMatrixSubRow.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGMatrixSubRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGMatrixSubRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGMatrixSubRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGMatrixSubRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class inherits EventArgs, not DataRowChangeEventArgs, so a handler declared to take
    ''' DataRowChangeEventArgs cannot receive an instance of it.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLG001RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLG001Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLG001Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' The row is typed, so a handler can read the typed column properties directly without
        ''' casting from DataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLG001Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGTreeRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGTreeRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGTreeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGTreeRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' When Action is Delete and the row has already been marked deleted, reading its current
    ''' values throws. Read the values through DataRowVersion.Original instead.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp6RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp6Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp6Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp6Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' With Action set to Commit, the row has normally been through AcceptChanges. Its RowState is
    ''' then Unchanged, and its original and current values match.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp9RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp9Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp9Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp9Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Rollback is the action value that accompanies RejectChanges, after which the row's current
    ''' values are reverted to its original ones.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp8RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp8Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp8Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp8Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Action Add goes with a row newly placed in a table, whose RowState is Added and which has no
    ''' original version to read.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp17RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp17Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp17Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp17Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' For Action Change, a row that had been Unchanged becomes Modified, and its Original and
    ''' Current versions can differ column by column.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp15RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp15Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp15Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp15Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' ChangeOriginal (32) and ChangeCurrentAndOriginal (64) are also valid values. Handlers that
    ''' test only for Change (2) will skip them.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp16RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp16Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp16Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp16Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The stored reference keeps the row, and through it the table, reachable for as long as this
    ''' object is referenced.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp7RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp7Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp7Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp7Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp20RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp20Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp20Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp20Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Row returns the same object on every call. Assigning column values through it changes the
    ''' table's row and can raise further change events while the current handler is still running.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp18RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp18Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp18Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp18Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The same row may be carried by several instances of this class, each with a different
    ''' action, such as one with Change and a later one with Commit.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblTemp19RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblTemp19Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblTemp19Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblTemp19Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' For single-member values, comparing Action with = is enough. A combined flags value needs a
    ''' bitwise And test for each member of interest.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempLedger1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempLedger1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempLedger1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempLedger1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Equals and GetHashCode are inherited from Object, so two instances holding the same row and
    ''' action are still not equal.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempStartBalance1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempStartBalance1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempStartBalance1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempStartBalance1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataRowAction.Nothing (0) is a legal action value here. A handler that switches on Action
    ''' must cover it or fall through safely.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempLedgerRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempLedgerRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempLedgerRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempLedgerRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Row is ReadOnly, so assigning e.Row in a handler does not compile. To change the data, set
    ''' column properties on the returned row.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempCCCO1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempCCCO1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempCCCO1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempCCCO1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' ToString is inherited from Object and returns only the type name, so logging an instance
    ''' records neither the row nor the action. Log Action and the row's fields explicitly.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempCostSharingRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempCostSharingRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempCostSharingRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempCostSharingRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Because the row is live, its RowState when a handler reads it may already differ from the
    ''' state implied by Action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLG004RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLG004Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLG004Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLG004Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataRowAction is a value type, so the constructor stores its own copy of the action. Later
    ''' changes to the caller's variable do not affect Action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Temp_tblVAT3RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As Temp_tblVAT3Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Temp_tblVAT3Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As Temp_tblVAT3Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGAccountsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGAccountsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGAccountsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGAccountsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGCodesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Set only by the constructor and read only through the Row property.
        ''' </summary>
        Private eventRow As MLGCodesRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGCodesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGCodesRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This type holds an MLGTemp_tblVAT3Row, not a Temp_tblVAT3Row. The two event classes and
    ''' their row types cannot be swapped, and under Option Strict Off a wrong row type fails only
    ''' at run time.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MLGTemp_tblVAT3RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MLGTemp_tblVAT3Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MLGTemp_tblVAT3Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MLGTemp_tblVAT3Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Chart_CategoriesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Not validated against eventAction, so a Nothing row with any action is possible, and
        ''' handlers that use Row should test it first.
        ''' </summary>
        Private eventRow As Chart_CategoriesRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As Chart_CategoriesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As Chart_CategoriesRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Built in the same way as the classes above: a TempBudget1Row and an action captured once by
    ''' the constructor and read back unchanged through Row and Action.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TempBudget1RowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As TempBudget1Row
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TempBudget1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        ''' <summary>
        ''' Returns the TempBudget1Row exactly as stored, which is Nothing if the constructor
        ''' received Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TempBudget1Row
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class BudgetRowChangeEvent
        Inherits Global.System.EventArgs
        
    End Class
    
End Class
