Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrix2DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCDesc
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrix2Row
            Get
                Return CType(Me.Rows(index),MLGMatrix2Row)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrix2Row(ByVal row As MLGMatrix2Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrix2Row(ByVal CCCode As String, ByVal PercentAmount1 As Double, ByVal PercentAmount2 As Double, ByVal PercentAmount3 As Double, ByVal PercentAmount4 As Double, ByVal PercentAmount5 As Double, ByVal PercentAmount6 As Double, ByVal PercentAmount7 As Double, ByVal PercentAmount8 As Double, ByVal PercentAmount9 As Double, ByVal PercentAmount10 As Double, ByVal CCDesc As String) As MLGMatrix2Row
            Dim rowMLGMatrix2Row As MLGMatrix2Row = CType(Me.NewRow,MLGMatrix2Row)
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, CCDesc}
            rowMLGMatrix2Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrix2Row)
            Return rowMLGMatrix2Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrix2DataTable = CType(MyBase.Clone,MLGMatrix2DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrix2DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
            Me.columnCCDesc = MyBase.Columns("CCDesc")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCCCode = New Global.System.Data.DataColumn("CCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCCode)
            Me.columnPercentAmount1 = New Global.System.Data.DataColumn("PercentAmount1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount1)
            Me.columnPercentAmount2 = New Global.System.Data.DataColumn("PercentAmount2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount2)
            Me.columnPercentAmount3 = New Global.System.Data.DataColumn("PercentAmount3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount3)
            Me.columnPercentAmount4 = New Global.System.Data.DataColumn("PercentAmount4", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount4)
            Me.columnPercentAmount5 = New Global.System.Data.DataColumn("PercentAmount5", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount5)
            Me.columnPercentAmount6 = New Global.System.Data.DataColumn("PercentAmount6", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount6)
            Me.columnPercentAmount7 = New Global.System.Data.DataColumn("PercentAmount7", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount7)
            Me.columnPercentAmount8 = New Global.System.Data.DataColumn("PercentAmount8", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount8)
            Me.columnPercentAmount9 = New Global.System.Data.DataColumn("PercentAmount9", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount9)
            Me.columnPercentAmount10 = New Global.System.Data.DataColumn("PercentAmount10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount10)
            Me.columnCCDesc = New Global.System.Data.DataColumn("CCDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCDesc)
            Me.columnCCCode.MaxLength = 10
            Me.columnCCDesc.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrix2Row() As MLGMatrix2Row
            Return CType(Me.NewRow,MLGMatrix2Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrix2Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrix2Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrix2RowChanged(Me, New MLGMatrix2RowChangeEvent(CType(e.Row,MLGMatrix2Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrix2RowChanging(Me, New MLGMatrix2RowChangeEvent(CType(e.Row,MLGMatrix2Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrix2RowDeleted(Me, New MLGMatrix2RowChangeEvent(CType(e.Row,MLGMatrix2Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrix2RowDeleting(Me, New MLGMatrix2RowChangeEvent(CType(e.Row,MLGMatrix2Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGMatrix2Row(ByVal row As MLGMatrix2Row)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As GLXSD = New GLXSD()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MLGMatrix2DataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MLGMatrix3DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnCCCode As Global.System.Data.DataColumn
        
        Private columnPercentAmount1 As Global.System.Data.DataColumn
        
        Private columnPercentAmount2 As Global.System.Data.DataColumn
        
        Private columnPercentAmount3 As Global.System.Data.DataColumn
        
        Private columnPercentAmount4 As Global.System.Data.DataColumn
        
        Private columnPercentAmount5 As Global.System.Data.DataColumn
        
        Private columnPercentAmount6 As Global.System.Data.DataColumn
        
        Private columnPercentAmount7 As Global.System.Data.DataColumn
        
        Private columnPercentAmount8 As Global.System.Data.DataColumn
        
        Private columnPercentAmount9 As Global.System.Data.DataColumn
        
        Private columnPercentAmount10 As Global.System.Data.DataColumn
        
        Private columnCCAmount As Global.System.Data.DataColumn
        
        Private columnCCDesc As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrix3"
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
        Public ReadOnly Property CCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCDesc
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrix3Row
            Get
                Return CType(Me.Rows(index),MLGMatrix3Row)
            End Get
        End Property
        
        Public Event MLGMatrix3RowChanging As MLGMatrix3RowChangeEventHandler
        
        Public Event MLGMatrix3RowChanged As MLGMatrix3RowChangeEventHandler
        
        Public Event MLGMatrix3RowDeleting As MLGMatrix3RowChangeEventHandler
        
        Public Event MLGMatrix3RowDeleted As MLGMatrix3RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrix3Row(ByVal row As MLGMatrix3Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrix3Row(ByVal CCCode As String, ByVal PercentAmount1 As Double, ByVal PercentAmount2 As Double, ByVal PercentAmount3 As Double, ByVal PercentAmount4 As Double, ByVal PercentAmount5 As Double, ByVal PercentAmount6 As Double, ByVal PercentAmount7 As Double, ByVal PercentAmount8 As Double, ByVal PercentAmount9 As Double, ByVal PercentAmount10 As Double, ByVal CCAmount As Double, ByVal CCDesc As String) As MLGMatrix3Row
            Dim rowMLGMatrix3Row As MLGMatrix3Row = CType(Me.NewRow,MLGMatrix3Row)
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, CCAmount, CCDesc}
            rowMLGMatrix3Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrix3Row)
            Return rowMLGMatrix3Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrix3DataTable = CType(MyBase.Clone,MLGMatrix3DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrix3DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
    End Class
    
End Class
