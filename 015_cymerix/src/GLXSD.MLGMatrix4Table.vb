' Defines strongly typed DataTable classes for two tables with the same thirteen-column layout: a
' string code, ten Double percentage columns, a Double amount and a string description. Each table
' keeps its DataColumn objects in fields. InitClass fills them when it creates the columns, and
' InitVars fills them by looking up columns that already exist after deserialization or cloning.
' NewRowFromBuilder makes every row the table creates an instance of the typed row class, and the
' casts in the indexer, the add methods and the overridden row events depend on that. For XML
' serialization, GetTypedTableSchema describes a table as a wildcard complex type and adds the
' owning dataset's schema to the caller's schema set unless a byte-identical copy is already
' there.
Imports System.Xml.Schema

Partial Class GLXSD
    Inherits DataSet

    Partial Public Class MLGMatrix3DataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Creates the columns in a fixed order: CCCode, PercentAmount1 through PercentAmount10,
        ''' CCAmount, CCDesc. Any code that fills rows by position, such as an ItemArray assignment,
        ''' depends on this order, so reordering or inserting columns shifts every later value into
        ''' the wrong column.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnCCCode = New DataColumn("CCCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCCode)
            Me.columnPercentAmount1 = New DataColumn("PercentAmount1", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount1)
            Me.columnPercentAmount2 = New DataColumn("PercentAmount2", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount2)
            Me.columnPercentAmount3 = New DataColumn("PercentAmount3", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount3)
            Me.columnPercentAmount4 = New DataColumn("PercentAmount4", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount4)
            Me.columnPercentAmount5 = New DataColumn("PercentAmount5", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount5)
            Me.columnPercentAmount6 = New DataColumn("PercentAmount6", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount6)
            Me.columnPercentAmount7 = New DataColumn("PercentAmount7", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount7)
            Me.columnPercentAmount8 = New DataColumn("PercentAmount8", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount8)
            Me.columnPercentAmount9 = New DataColumn("PercentAmount9", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount9)
            Me.columnPercentAmount10 = New DataColumn("PercentAmount10", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount10)
            Me.columnCCAmount = New DataColumn("CCAmount", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCAmount)
            Me.columnCCDesc = New DataColumn("CCDesc", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCDesc)
            ' DataTable enforces MaxLength on string columns. Assigning a code longer than 10
            ' characters or a description longer than 50 raises an exception rather than
            ' truncating the value.
            Me.columnCCCode.MaxLength = 10
            Me.columnCCDesc.MaxLength = 50
        End Sub

        ''' <summary>
        ''' The cast succeeds because NewRow goes through NewRowFromBuilder below, which always
        ''' builds an MLGMatrix3Row. The new row is detached until it is added to Rows.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewMLGMatrix3Row() As MLGMatrix3Row
            Return CType(Me.NewRow, MLGMatrix3Row)
        End Function

        ''' <summary>
        ''' DataTable calls this factory whenever it needs a row object, including NewRow, loading
        ''' and merging, so every row in this table is the typed class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New MLGMatrix3Row(builder)
        End Function

        ''' <summary>
        ''' Tells DataTable which row class it holds, for example when it creates row arrays
        ''' internally.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Protected Overrides Function GetRowType() As System.Type
            Return GetType(MLGMatrix3Row)
        End Function

        ''' <summary>
        ''' Each of these four overrides calls the base method first, so the table's general
        ''' RowChanged, RowChanging, RowDeleted and RowDeleting handlers run before the typed event.
        ''' The cast of e.Row relies on the typed-row factory above.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrix3RowChanged(Me, New MLGMatrix3RowChangeEvent(CType(e.Row, MLGMatrix3Row), e.Action))
        End Sub

        ''' <summary>
        ''' Changing fires before the change is committed. An exception thrown from a handler of
        ''' either the base or the typed event cancels the change.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrix3RowChanging(Me, New MLGMatrix3RowChangeEvent(CType(e.Row, MLGMatrix3Row), e.Action))
        End Sub

        ''' <summary>
        ''' Deleted fires after the row has been marked deleted, so handlers reading current column
        ''' values from e.Row may get an exception. Reading through DataRowVersion.Original still
        ''' works.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrix3RowDeleted(Me, New MLGMatrix3RowChangeEvent(CType(e.Row, MLGMatrix3Row), e.Action))
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrix3RowDeleting(Me, New MLGMatrix3RowChangeEvent(CType(e.Row, MLGMatrix3Row), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection immediately instead of marking it
        ''' Deleted as row.Delete would, so no pending deletion remains for change tracking or an
        ''' adapter update.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveMLGMatrix3Row(ByVal row As MLGMatrix3Row)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Named by XmlSchemaProviderAttribute on the table class, so the XML serializer calls it
        ''' to get the table's schema type. It returns a complex type whose content is wildcards,
        ''' and as a side effect it ensures the dataset's schema is present in xs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As XmlSchemaComplexType
            Dim type As XmlSchemaComplexType = New XmlSchemaComplexType
            Dim sequence As XmlSchemaSequence = New XmlSchemaSequence
            ' A fresh dataset instance is created only to read its Namespace and its serializable
            ' schema. No data from any live dataset is involved.
            Dim ds As GLXSD = New GLXSD
            ' The first wildcard accepts zero or more elements from the XML Schema namespace,
            ' which allows an inline schema. Decimal.MaxValue is how the schema object model
            ' represents an unbounded maxOccurs.
            Dim any1 As XmlSchemaAny = New XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard requires exactly one element from the diffgram namespace, the
            ' form in which DataSet writes rows together with their change state.
            Dim any2 As XmlSchemaAny = New XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Both attributes have fixed values: the dataset's namespace and the table class name.
            ' A reader of the schema can therefore tell which typed table the element maps to.
            Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MLGMatrix3DataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Adding a schema that duplicates one already in the set for the same target namespace
            ' can cause compile conflicts. The steps below add dsSchema only when no serialized
            ' copy of it is already present.
            Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
            ' When the namespace is absent from the set, for example on the first call with an
            ' empty set, the comparison is skipped and the schema is added at the end.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
                Try
                    Dim schema As XmlSchema = Nothing
                    ' dsSchema is serialized once into s1. Each candidate schema in the set is
                    ' serialized into s2 and compared with it.
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, XmlSchema)
                        ' SetLength(0) empties s2 for each candidate, so bytes from a longer
                        ' previous schema cannot remain after a shorter one is written.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Comparing lengths first skips the byte loop for schemas that cannot
                        ' match. For example, a 4000-byte candidate against a 4120-byte dsSchema
                        ' moves straight to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' The loop advances both streams in step and stops either at the end
                            ' of s1 or at the first pair of bytes that differ.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 counts as a match. The type is returned
                            ' without adding dsSchema, so repeated calls with the same set leave
                            ' only one copy.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' Finally runs on the early return as well, so both memory streams are closed
                    ' on every path out of the Try.
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate matched. XmlSchemaSet.Add can
            ' throw if the new schema conflicts with schemas already in the set.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    ''' <summary>
    ''' Serializable allows binary serialization through the protected constructor below.
    ''' XmlSchemaProviderAttribute points the XML serializer to the shared GetTypedTableSchema
    ''' method of this class instead of letting it infer a schema.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Public Class MLGMatrix4DataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' These fields cache the table's columns so the typed properties avoid a lookup by name.
        ''' They are valid only after InitClass or InitVars has run on the current Columns
        ''' collection.
        ''' </summary>
        Private columnCCCode As DataColumn
        Private columnPercentAmount1 As DataColumn
        Private columnPercentAmount2 As DataColumn
        Private columnPercentAmount3 As DataColumn
        Private columnPercentAmount4 As DataColumn
        Private columnPercentAmount5 As DataColumn
        Private columnPercentAmount6 As DataColumn
        Private columnPercentAmount7 As DataColumn
        Private columnPercentAmount8 As DataColumn
        Private columnPercentAmount9 As DataColumn
        Private columnPercentAmount10 As DataColumn
        Private columnCCAmount As DataColumn
        Private columnCCDesc As DataColumn

        ''' <summary>
        ''' Builds a standalone table named MLGMatrix4 with all thirteen columns. BeginInit and
        ''' EndInit bracket the column setup as a single initialization.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "MLGMatrix4"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from another table but creates no columns, so the column
        ''' fields stay Nothing until InitVars is called. The argument must belong to a DataSet,
        ''' because table.DataSet is dereferenced without a check.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its dataset's value. Otherwise this table keeps its own setting and can follow
            ' whichever dataset it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Used by binary deserialization. The base constructor restores columns and rows from
        ''' info, and InitVars then binds the column fields to those restored columns by name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' The column properties return the cached fields directly, so they return Nothing on an
        ''' instance built by the Friend constructor until InitVars runs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CCCodeColumn() As DataColumn
            Get
                Return Me.columnCCCode
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount1Column() As DataColumn
            Get
                Return Me.columnPercentAmount1
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount2Column() As DataColumn
            Get
                Return Me.columnPercentAmount2
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount3Column() As DataColumn
            Get
                Return Me.columnPercentAmount3
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount4Column() As DataColumn
            Get
                Return Me.columnPercentAmount4
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount5Column() As DataColumn
            Get
                Return Me.columnPercentAmount5
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount6Column() As DataColumn
            Get
                Return Me.columnPercentAmount6
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount7Column() As DataColumn
            Get
                Return Me.columnPercentAmount7
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount8Column() As DataColumn
            Get
                Return Me.columnPercentAmount8
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount9Column() As DataColumn
            Get
                Return Me.columnPercentAmount9
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PercentAmount10Column() As DataColumn
            Get
                Return Me.columnPercentAmount10
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CCAmountColumn() As DataColumn
            Get
                Return Me.columnCCAmount
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CCDescColumn() As DataColumn
            Get
                Return Me.columnCCDesc
            End Get
        End Property

        ''' <summary>
        ''' Browsable(False) hides Count from property grids and designers. The value is simply the
        ''' number of rows in the collection, including rows marked Deleted but not yet accepted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Rows(index) throws for an index outside 0 to Count - 1. The cast to MLGMatrix4Row holds
        ''' because NewRowFromBuilder creates every row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrix4Row
            Get
                Return CType(Me.Rows(index), MLGMatrix4Row)
            End Get
        End Property

        ''' <summary>
        ''' These typed events mirror the four DataTable row events. The On... overrides below raise
        ''' them, passing the row as MLGMatrix4Row.
        ''' </summary>
        Public Event MLGMatrix4RowChanging As MLGMatrix4RowChangeEventHandler

        Public Event MLGMatrix4RowChanged As MLGMatrix4RowChangeEventHandler

        Public Event MLGMatrix4RowDeleting As MLGMatrix4RowChangeEventHandler

        Public Event MLGMatrix4RowDeleted As MLGMatrix4RowChangeEventHandler

        ''' <summary>
        ''' The row should come from NewMLGMatrix4Row on this table. DataRowCollection.Add rejects a
        ''' row that already belongs to a table, and adding fires the Changing and Changed events.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddMLGMatrix4Row(ByVal row As MLGMatrix4Row)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call, and returns the row so the caller can keep
        ''' working with it after it has been attached.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddMLGMatrix4Row(ByVal CCCode As String, ByVal PercentAmount1 As Double, ByVal PercentAmount2 As Double, ByVal PercentAmount3 As Double, ByVal PercentAmount4 As Double, ByVal PercentAmount5 As Double, ByVal PercentAmount6 As Double, ByVal PercentAmount7 As Double, ByVal PercentAmount8 As Double, ByVal PercentAmount9 As Double, ByVal PercentAmount10 As Double, ByVal CCAmount As Double, ByVal CCDesc As String) As MLGMatrix4Row
            Dim rowMLGMatrix4Row As MLGMatrix4Row = CType(Me.NewRow, MLGMatrix4Row)
            ' Values are assigned by position, so this array must list the thirteen values in the
            ' same order InitClass creates the columns. The Double parameters are boxed, so none
            ' of the numeric columns can be left null through this overload.
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, CCAmount, CCDesc}
            ' ItemArray applies all thirteen values as a single edit. A CCCode longer than 10
            ' characters or a CCDesc longer than 50 makes this assignment throw before the row is
            ' added.
            rowMLGMatrix4Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrix4Row)
            Return rowMLGMatrix4Row
        End Function

        ''' <summary>
        ''' Makes the table usable in For Each. Items come out as Object and are MLGMatrix4Row
        ''' instances at run time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Base Clone copies the schema but no rows, and builds the new instance through
        ''' CreateInstance. InitVars then points the clone's column fields at the clone's own
        ''' columns, so they do not refer to this table's columns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As DataTable
            Dim cln As MLGMatrix4DataTable = CType(MyBase.Clone, MLGMatrix4DataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' DataTable uses this factory when it clones or copies the table, so those operations
        ''' yield MLGMatrix4DataTable rather than a plain DataTable.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As DataTable
            Return New MLGMatrix4DataTable
        End Function

        ''' <summary>
        ''' Looks the columns up by name. A name missing from Columns leaves its field Nothing
        ''' instead of throwing, so renaming a column in InitClass without changing it here silently
        ''' breaks the matching property.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnCCCode = MyBase.Columns("CCCode")
            Me.columnPercentAmount1 = MyBase.Columns("PercentAmount1")
            Me.columnPercentAmount2 = MyBase.Columns("PercentAmount2")
            Me.columnPercentAmount3 = MyBase.Columns("PercentAmount3")
            Me.columnPercentAmount4 = MyBase.Columns("PercentAmount4")
            Me.columnPercentAmount5 = MyBase.Columns("PercentAmount5")
            Me.columnPercentAmount6 = MyBase.Columns("PercentAmount6")
            Me.columnPercentAmount7 = MyBase.Columns("PercentAmount7")
            Me.columnPercentAmount8 = MyBase.Columns("PercentAmount8")
            Me.columnPercentAmount9 = MyBase.Columns("PercentAmount9")
            Me.columnPercentAmount10 = MyBase.Columns("PercentAmount10")
            Me.columnCCAmount = MyBase.Columns("CCAmount")
            Me.columnCCDesc = MyBase.Columns("CCDesc")
        End Sub

        ''' <summary>
        ''' Same layout and MaxLength limits as MLGMatrix3DataTable.InitClass. The column order here
        ''' is what AddMLGMatrix4Row's value array depends on.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnCCCode = New DataColumn("CCCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCCode)
            Me.columnPercentAmount1 = New DataColumn("PercentAmount1", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount1)
            Me.columnPercentAmount2 = New DataColumn("PercentAmount2", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount2)
            Me.columnPercentAmount3 = New DataColumn("PercentAmount3", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount3)
            Me.columnPercentAmount4 = New DataColumn("PercentAmount4", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount4)
            Me.columnPercentAmount5 = New DataColumn("PercentAmount5", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount5)
            Me.columnPercentAmount6 = New DataColumn("PercentAmount6", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount6)
            Me.columnPercentAmount7 = New DataColumn("PercentAmount7", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount7)
            Me.columnPercentAmount8 = New DataColumn("PercentAmount8", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount8)
            Me.columnPercentAmount9 = New DataColumn("PercentAmount9", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount9)
            Me.columnPercentAmount10 = New DataColumn("PercentAmount10", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount10)
            Me.columnCCAmount = New DataColumn("CCAmount", GetType(System.Double), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCAmount)
            Me.columnCCDesc = New DataColumn("CCDesc", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCDesc)
            Me.columnCCCode.MaxLength = 10
            Me.columnCCDesc.MaxLength = 50
        End Sub

        ''' <summary>
        ''' Returns a detached typed row. It must be added through AddMLGMatrix4Row or Rows.Add to
        ''' become part of the table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewMLGMatrix4Row() As MLGMatrix4Row
            Return CType(Me.NewRow, MLGMatrix4Row)
        End Function

        ''' <summary>
        ''' Every row this table creates, whether by NewRow, load or merge, is built here as
        ''' MLGMatrix4Row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New MLGMatrix4Row(builder)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Protected Overrides Function GetRowType() As System.Type
            Return GetType(MLGMatrix4Row)
        End Function

        ''' <summary>
        ''' The base handlers run first and the typed event follows, with the same Action value the
        ''' base event carried.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrix4RowChanged(Me, New MLGMatrix4RowChangeEvent(CType(e.Row, MLGMatrix4Row), e.Action))
        End Sub

        ''' <summary>
        ''' An exception from a RowChanging handler aborts the pending change before it is
        ''' committed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrix4RowChanging(Me, New MLGMatrix4RowChangeEvent(CType(e.Row, MLGMatrix4Row), e.Action))
        End Sub

        ''' <summary>
        ''' After deletion, current column values of e.Row may not be readable. Handlers should read
        ''' the Original version.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrix4RowDeleted(Me, New MLGMatrix4RowChangeEvent(CType(e.Row, MLGMatrix4Row), e.Action))
        End Sub

        ''' <summary>
        ''' Deleting fires while the row is still intact, so handlers can still read its current
        ''' values here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrix4RowDeleting(Me, New MLGMatrix4RowChangeEvent(CType(e.Row, MLGMatrix4Row), e.Action))
        End Sub

        ''' <summary>
        ''' Detaches the row at once instead of marking it Deleted, so an adapter update afterwards
        ''' sees no pending delete for it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveMLGMatrix4Row(ByVal row As MLGMatrix4Row)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Same construction as the MLGMatrix3 version, differing only in the fixed tableTypeName.
        ''' Both methods compare and add the same GLXSD schema, so calling both with one set adds
        ''' that schema once.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As XmlSchemaComplexType
            Dim type As XmlSchemaComplexType = New XmlSchemaComplexType
            Dim sequence As XmlSchemaSequence = New XmlSchemaSequence
            Dim ds As GLXSD = New GLXSD
            Dim any1 As XmlSchemaAny = New XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As XmlSchemaAny = New XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MLGMatrix4DataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' GetSchemaSerializable yields the GLXSD schema that covers every table, so its target
            ' namespace decides whether any comparison is needed.
            Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
                Try
                    Dim schema As XmlSchema = Nothing
                    ' dsSchema is written once. Each schema in the set under the same target
                    ' namespace is then written into the cleared s2 and compared first by length,
                    ' then byte by byte.
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' The scan stops at the first unequal pair of bytes or when s1 is
                            ' exhausted. Only the position of s1 is checked afterwards.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' A match returns early without changing xs. The Finally block still
                            ' closes both streams.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' No byte-identical copy was found, or the namespace was absent, so the dataset schema
            ' is registered for the serializer to resolve the types it refers to.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class


End Class
