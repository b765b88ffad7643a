Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixTOCDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixTOCRow
            Get
                Return CType(Me.Rows(index),MLGMatrixTOCRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrixTOCRow(ByVal row As MLGMatrixTOCRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrixTOCRow(ByVal TOCShares As String, ByVal TOCAmount1 As Double, ByVal TOCAmount2 As Double, ByVal TOCAmount3 As Double, ByVal TOCAmount4 As Double, ByVal TOCAmount5 As Double, ByVal TOCAmount6 As Double, ByVal TOCAmount7 As Double, ByVal TOCAmount8 As Double, ByVal TOCAmount9 As Double, ByVal TOCAmount10 As Double, ByVal TOCAmount11 As Double, ByVal TOCAmount12 As Double) As MLGMatrixTOCRow
            Dim rowMLGMatrixTOCRow As MLGMatrixTOCRow = CType(Me.NewRow,MLGMatrixTOCRow)
            Dim columnValuesArray() As Object = New Object() {TOCShares, TOCAmount1, TOCAmount2, TOCAmount3, TOCAmount4, TOCAmount5, TOCAmount6, TOCAmount7, TOCAmount8, TOCAmount9, TOCAmount10, TOCAmount11, TOCAmount12}
            rowMLGMatrixTOCRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixTOCRow)
            Return rowMLGMatrixTOCRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixTOCDataTable = CType(MyBase.Clone,MLGMatrixTOCDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixTOCDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnTOCShares = MyBase.Columns("TOCShares")
            Me.columnTOCAmount1 = MyBase.Columns("TOCAmount1")
            Me.columnTOCAmount2 = MyBase.Columns("TOCAmount2")
            Me.columnTOCAmount3 = MyBase.Columns("TOCAmount3")
            Me.columnTOCAmount4 = MyBase.Columns("TOCAmount4")
            Me.columnTOCAmount5 = MyBase.Columns("TOCAmount5")
            Me.columnTOCAmount6 = MyBase.Columns("TOCAmount6")
            Me.columnTOCAmount7 = MyBase.Columns("TOCAmount7")
            Me.columnTOCAmount8 = MyBase.Columns("TOCAmount8")
            Me.columnTOCAmount9 = MyBase.Columns("TOCAmount9")
            Me.columnTOCAmount10 = MyBase.Columns("TOCAmount10")
            Me.columnTOCAmount11 = MyBase.Columns("TOCAmount11")
            Me.columnTOCAmount12 = MyBase.Columns("TOCAmount12")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnTOCShares = New Global.System.Data.DataColumn("TOCShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCShares)
            Me.columnTOCAmount1 = New Global.System.Data.DataColumn("TOCAmount1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount1)
            Me.columnTOCAmount2 = New Global.System.Data.DataColumn("TOCAmount2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount2)
            Me.columnTOCAmount3 = New Global.System.Data.DataColumn("TOCAmount3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount3)
            Me.columnTOCAmount4 = New Global.System.Data.DataColumn("TOCAmount4", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount4)
            Me.columnTOCAmount5 = New Global.System.Data.DataColumn("TOCAmount5", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount5)
            Me.columnTOCAmount6 = New Global.System.Data.DataColumn("TOCAmount6", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount6)
            Me.columnTOCAmount7 = New Global.System.Data.DataColumn("TOCAmount7", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount7)
            Me.columnTOCAmount8 = New Global.System.Data.DataColumn("TOCAmount8", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount8)
            Me.columnTOCAmount9 = New Global.System.Data.DataColumn("TOCAmount9", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount9)
            Me.columnTOCAmount10 = New Global.System.Data.DataColumn("TOCAmount10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount10)
            Me.columnTOCAmount11 = New Global.System.Data.DataColumn("TOCAmount11", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount11)
            Me.columnTOCAmount12 = New Global.System.Data.DataColumn("TOCAmount12", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOCAmount12)
            Me.columnTOCShares.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrixTOCRow() As MLGMatrixTOCRow
            Return CType(Me.NewRow,MLGMatrixTOCRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixTOCRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixTOCRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MLGMatrixTOCRowChangedEvent) Is Nothing) Then
                RaiseEvent MLGMatrixTOCRowChanged(Me, New MLGMatrixTOCRowChangeEvent(CType(e.Row,MLGMatrixTOCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MLGMatrixTOCRowChangingEvent) Is Nothing) Then
                RaiseEvent MLGMatrixTOCRowChanging(Me, New MLGMatrixTOCRowChangeEvent(CType(e.Row,MLGMatrixTOCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MLGMatrixTOCRowDeletedEvent) Is Nothing) Then
                RaiseEvent MLGMatrixTOCRowDeleted(Me, New MLGMatrixTOCRowChangeEvent(CType(e.Row,MLGMatrixTOCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MLGMatrixTOCRowDeletingEvent) Is Nothing) Then
                RaiseEvent MLGMatrixTOCRowDeleting(Me, New MLGMatrixTOCRowChangeEvent(CType(e.Row,MLGMatrixTOCRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGMatrixTOCRow(ByVal row As MLGMatrixTOCRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
            attribute2.FixedValue = "MLGMatrixTOCDataTable"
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
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MLGMatrixULDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnCCShares As Global.System.Data.DataColumn
        
        Private columnULAmount1 As Global.System.Data.DataColumn
        
        Private columnULAmount2 As Global.System.Data.DataColumn
        
        Private columnULAmount3 As Global.System.Data.DataColumn
        
        Private columnULAmount4 As Global.System.Data.DataColumn
        
        Private columnULAmount5 As Global.System.Data.DataColumn
        
        Private columnULAmount6 As Global.System.Data.DataColumn
        
        Private columnULAmount7 As Global.System.Data.DataColumn
        
        Private columnULAmount8 As Global.System.Data.DataColumn
        
        Private columnULAmount9 As Global.System.Data.DataColumn
        
        Private columnULAmount10 As Global.System.Data.DataColumn
        
        Private columnULAmount11 As Global.System.Data.DataColumn
        
        Private columnULAmount12 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrixUL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCShares
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ULAmount12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnULAmount12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixULRow
            Get
                Return CType(Me.Rows(index),MLGMatrixULRow)
            End Get
        End Property
        
        Public Event MLGMatrixULRowChanging As MLGMatrixULRowChangeEventHandler
        
        Public Event MLGMatrixULRowChanged As MLGMatrixULRowChangeEventHandler
        
        Public Event MLGMatrixULRowDeleting As MLGMatrixULRowChangeEventHandler
        
        Public Event MLGMatrixULRowDeleted As MLGMatrixULRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrixULRow(ByVal row As MLGMatrixULRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrixULRow(ByVal CCShares As String, ByVal ULAmount1 As Double, ByVal ULAmount2 As Double, ByVal ULAmount3 As Double, ByVal ULAmount4 As Double, ByVal ULAmount5 As Double, ByVal ULAmount6 As Double, ByVal ULAmount7 As Double, ByVal ULAmount8 As Double, ByVal ULAmount9 As Double, ByVal ULAmount10 As Double, ByVal ULAmount11 As Double, ByVal ULAmount12 As Double) As MLGMatrixULRow
            Dim rowMLGMatrixULRow As MLGMatrixULRow = CType(Me.NewRow,MLGMatrixULRow)
            Dim columnValuesArray() As Object = New Object() {CCShares, ULAmount1, ULAmount2, ULAmount3, ULAmount4, ULAmount5, ULAmount6, ULAmount7, ULAmount8, ULAmount9, ULAmount10, ULAmount11, ULAmount12}
            rowMLGMatrixULRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixULRow)
            Return rowMLGMatrixULRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixULDataTable = CType(MyBase.Clone,MLGMatrixULDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixULDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCCShares = MyBase.Columns("CCShares")
            Me.columnULAmount1 = MyBase.Columns("ULAmount1")
            Me.columnULAmount2 = MyBase.Columns("ULAmount2")
            Me.columnULAmount3 = MyBase.Columns("ULAmount3")
            Me.columnULAmount4 = MyBase.Columns("ULAmount4")
            Me.columnULAmount5 = MyBase.Columns("ULAmount5")
            Me.columnULAmount6 = MyBase.Columns("ULAmount6")
            Me.columnULAmount7 = MyBase.Columns("ULAmount7")
            Me.columnULAmount8 = MyBase.Columns("ULAmount8")
            Me.columnULAmount9 = MyBase.Columns("ULAmount9")
            Me.columnULAmount10 = MyBase.Columns("ULAmount10")
            Me.columnULAmount11 = MyBase.Columns("ULAmount11")
            Me.columnULAmount12 = MyBase.Columns("ULAmount12")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCCShares = New Global.System.Data.DataColumn("CCShares", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCShares)
            Me.columnULAmount1 = New Global.System.Data.DataColumn("ULAmount1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount1)
            Me.columnULAmount2 = New Global.System.Data.DataColumn("ULAmount2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount2)
            Me.columnULAmount3 = New Global.System.Data.DataColumn("ULAmount3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount3)
            Me.columnULAmount4 = New Global.System.Data.DataColumn("ULAmount4", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount4)
            Me.columnULAmount5 = New Global.System.Data.DataColumn("ULAmount5", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount5)
            Me.columnULAmount6 = New Global.System.Data.DataColumn("ULAmount6", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount6)
            Me.columnULAmount7 = New Global.System.Data.DataColumn("ULAmount7", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount7)
            Me.columnULAmount8 = New Global.System.Data.DataColumn("ULAmount8", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount8)
            Me.columnULAmount9 = New Global.System.Data.DataColumn("ULAmount9", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount9)
            Me.columnULAmount10 = New Global.System.Data.DataColumn("ULAmount10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount10)
            Me.columnULAmount11 = New Global.System.Data.DataColumn("ULAmount11", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount11)
            Me.columnULAmount12 = New Global.System.Data.DataColumn("ULAmount12", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnULAmount12)
            Me.columnCCShares.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrixULRow() As MLGMatrixULRow
            Return CType(Me.NewRow,MLGMatrixULRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixULRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixULRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MLGMatrixULRowChangedEvent) Is Nothing) Then
                RaiseEvent MLGMatrixULRowChanged(Me, New MLGMatrixULRowChangeEvent(CType(e.Row,MLGMatrixULRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
