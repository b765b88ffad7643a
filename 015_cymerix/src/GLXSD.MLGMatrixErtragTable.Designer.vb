Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet

    Partial Public Class MLGMatrixCODataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixCORow
            Get
                Return CType(Me.Rows(index), MLGMatrixCORow)
            End Get
        End Property

        Public Event MLGMatrixCORowChanging As MLGMatrixCORowChangeEventHandler

        Public Event MLGMatrixCORowChanged As MLGMatrixCORowChangeEventHandler

        Public Event MLGMatrixCORowDeleting As MLGMatrixCORowChangeEventHandler

        Public Event MLGMatrixCORowDeleted As MLGMatrixCORowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddMLGMatrixCORow(ByVal row As MLGMatrixCORow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddMLGMatrixCORow(ByVal COCode As String, ByVal CODesc As String, ByVal AmountPerCO As Double) As MLGMatrixCORow
            Dim rowMLGMatrixCORow As MLGMatrixCORow = CType(Me.NewRow, MLGMatrixCORow)

            Dim columnValuesArray() As Object = New Object() {COCode, CODesc, AmountPerCO}
            rowMLGMatrixCORow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixCORow)
            Return rowMLGMatrixCORow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixCODataTable = CType(MyBase.Clone, MLGMatrixCODataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixCODataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnCOCode = MyBase.Columns("COCode")
            Me.columnCODesc = MyBase.Columns("CODesc")
            Me.columnAmountPerCO = MyBase.Columns("AmountPerCO")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnCOCode = New Global.System.Data.DataColumn("COCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOCode)
            Me.columnCODesc = New Global.System.Data.DataColumn("CODesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCODesc)
            Me.columnAmountPerCO = New Global.System.Data.DataColumn("AmountPerCO", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmountPerCO)
            Me.columnCOCode.MaxLength = 10
            Me.columnCODesc.MaxLength = 50
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewMLGMatrixCORow() As MLGMatrixCORow
            Return CType(Me.NewRow, MLGMatrixCORow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixCORow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixCORow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrixCORowChanged(Me, New MLGMatrixCORowChangeEvent(CType(e.Row, MLGMatrixCORow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrixCORowChanging(Me, New MLGMatrixCORowChangeEvent(CType(e.Row, MLGMatrixCORow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrixCORowDeleted(Me, New MLGMatrixCORowChangeEvent(CType(e.Row, MLGMatrixCORow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrixCORowDeleting(Me, New MLGMatrixCORowChangeEvent(CType(e.Row, MLGMatrixCORow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveMLGMatrixCORow(ByVal row As MLGMatrixCORow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As GLXSD = New GLXSD
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MLGMatrixCODataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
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
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class MLGMatrixErtragDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnErtragCode As Global.System.Data.DataColumn

        Private columnErtragDesc As Global.System.Data.DataColumn

        Private columnErtragCO1 As Global.System.Data.DataColumn

        Private columnErtragCO2 As Global.System.Data.DataColumn

        Private columnErtragCO3 As Global.System.Data.DataColumn

        Private columnErtragCO4 As Global.System.Data.DataColumn

        Private columnErtragCO5 As Global.System.Data.DataColumn

        Private columnErtragCO6 As Global.System.Data.DataColumn

        Private columnErtragCO7 As Global.System.Data.DataColumn

        Private columnErtragCO8 As Global.System.Data.DataColumn

        Private columnErtragCO9 As Global.System.Data.DataColumn

        Private columnErtragCO10 As Global.System.Data.DataColumn

        Private columnErtragCO11 As Global.System.Data.DataColumn

        Private columnErtragCO12 As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "MLGMatrixErtrag"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO4
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO5
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO6
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO7
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO8
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO9
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO10
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO11
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ErtragCO12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnErtragCO12
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixErtragRow
            Get
                Return CType(Me.Rows(index), MLGMatrixErtragRow)
            End Get
        End Property

        Public Event MLGMatrixErtragRowChanging As MLGMatrixErtragRowChangeEventHandler

        Public Event MLGMatrixErtragRowChanged As MLGMatrixErtragRowChangeEventHandler

        Public Event MLGMatrixErtragRowDeleting As MLGMatrixErtragRowChangeEventHandler

        Public Event MLGMatrixErtragRowDeleted As MLGMatrixErtragRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddMLGMatrixErtragRow(ByVal row As MLGMatrixErtragRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddMLGMatrixErtragRow(ByVal ErtragCode As String, ByVal ErtragDesc As String, ByVal ErtragCO1 As String, ByVal ErtragCO2 As String, ByVal ErtragCO3 As String, ByVal ErtragCO4 As String, ByVal ErtragCO5 As String, ByVal ErtragCO6 As String, ByVal ErtragCO7 As String, ByVal ErtragCO8 As String, ByVal ErtragCO9 As String, ByVal ErtragCO10 As String, ByVal ErtragCO11 As String, ByVal ErtragCO12 As String) As MLGMatrixErtragRow
            Dim rowMLGMatrixErtragRow As MLGMatrixErtragRow = CType(Me.NewRow, MLGMatrixErtragRow)
            Dim columnValuesArray() As Object = New Object() {ErtragCode, ErtragDesc, ErtragCO1, ErtragCO2, ErtragCO3, ErtragCO4, ErtragCO5, ErtragCO6, ErtragCO7, ErtragCO8, ErtragCO9, ErtragCO10, ErtragCO11, ErtragCO12}
            rowMLGMatrixErtragRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixErtragRow)
            Return rowMLGMatrixErtragRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixErtragDataTable = CType(MyBase.Clone, MLGMatrixErtragDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixErtragDataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnErtragCode = MyBase.Columns("ErtragCode")
            Me.columnErtragDesc = MyBase.Columns("ErtragDesc")
            Me.columnErtragCO1 = MyBase.Columns("ErtragCO1")
            Me.columnErtragCO2 = MyBase.Columns("ErtragCO2")
            Me.columnErtragCO3 = MyBase.Columns("ErtragCO3")
            Me.columnErtragCO4 = MyBase.Columns("ErtragCO4")
            Me.columnErtragCO5 = MyBase.Columns("ErtragCO5")
            Me.columnErtragCO6 = MyBase.Columns("ErtragCO6")
            Me.columnErtragCO7 = MyBase.Columns("ErtragCO7")
            Me.columnErtragCO8 = MyBase.Columns("ErtragCO8")
            Me.columnErtragCO9 = MyBase.Columns("ErtragCO9")
            Me.columnErtragCO10 = MyBase.Columns("ErtragCO10")
            Me.columnErtragCO11 = MyBase.Columns("ErtragCO11")
            Me.columnErtragCO12 = MyBase.Columns("ErtragCO12")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnErtragCode = New Global.System.Data.DataColumn("ErtragCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCode)
            Me.columnErtragDesc = New Global.System.Data.DataColumn("ErtragDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragDesc)
            Me.columnErtragCO1 = New Global.System.Data.DataColumn("ErtragCO1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO1)
            Me.columnErtragCO2 = New Global.System.Data.DataColumn("ErtragCO2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO2)
            Me.columnErtragCO3 = New Global.System.Data.DataColumn("ErtragCO3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO3)
            Me.columnErtragCO4 = New Global.System.Data.DataColumn("ErtragCO4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO4)
            Me.columnErtragCO5 = New Global.System.Data.DataColumn("ErtragCO5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO5)
            Me.columnErtragCO6 = New Global.System.Data.DataColumn("ErtragCO6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO6)
            Me.columnErtragCO7 = New Global.System.Data.DataColumn("ErtragCO7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO7)
            Me.columnErtragCO8 = New Global.System.Data.DataColumn("ErtragCO8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO8)
            Me.columnErtragCO9 = New Global.System.Data.DataColumn("ErtragCO9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO9)
            Me.columnErtragCO10 = New Global.System.Data.DataColumn("ErtragCO10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO10)
            Me.columnErtragCO11 = New Global.System.Data.DataColumn("ErtragCO11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO11)
            Me.columnErtragCO12 = New Global.System.Data.DataColumn("ErtragCO12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErtragCO12)
            Me.columnErtragCode.MaxLength = 10
            Me.columnErtragDesc.MaxLength = 50
            Me.columnErtragCO1.MaxLength = 50
            Me.columnErtragCO2.MaxLength = 50
            Me.columnErtragCO3.MaxLength = 50
            Me.columnErtragCO4.MaxLength = 50
            Me.columnErtragCO5.MaxLength = 50
            Me.columnErtragCO6.MaxLength = 50
            Me.columnErtragCO7.MaxLength = 50
            Me.columnErtragCO8.MaxLength = 50
            Me.columnErtragCO9.MaxLength = 50
            Me.columnErtragCO10.MaxLength = 50
            Me.columnErtragCO11.MaxLength = 50
            Me.columnErtragCO12.MaxLength = 50
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewMLGMatrixErtragRow() As MLGMatrixErtragRow
            Return CType(Me.NewRow, MLGMatrixErtragRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixErtragRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixErtragRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrixErtragRowChanged(Me, New MLGMatrixErtragRowChangeEvent(CType(e.Row, MLGMatrixErtragRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrixErtragRowChanging(Me, New MLGMatrixErtragRowChangeEvent(CType(e.Row, MLGMatrixErtragRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrixErtragRowDeleted(Me, New MLGMatrixErtragRowChangeEvent(CType(e.Row, MLGMatrixErtragRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrixErtragRowDeleting(Me, New MLGMatrixErtragRowChangeEvent(CType(e.Row, MLGMatrixErtragRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveMLGMatrixErtragRow(ByVal row As MLGMatrixErtragRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

End Class
