Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLG_TempCSDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MLG_TempCSRowDeletedEvent) Is Nothing) Then
                RaiseEvent MLG_TempCSRowDeleted(Me, New MLG_TempCSRowChangeEvent(CType(e.Row,MLG_TempCSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MLG_TempCSRowDeletingEvent) Is Nothing) Then
                RaiseEvent MLG_TempCSRowDeleting(Me, New MLG_TempCSRowChangeEvent(CType(e.Row,MLG_TempCSRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLG_TempCSRow(ByVal row As MLG_TempCSRow)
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
            attribute2.FixedValue = "MLG_TempCSDataTable"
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class MLGMatrix1DataTable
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
        
        Private columnPercentAmount11 As Global.System.Data.DataColumn
        
        Private columnPercentAmount12 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrix1"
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
        Public ReadOnly Property PercentAmount11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PercentAmount12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPercentAmount12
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrix1Row
            Get
                Return CType(Me.Rows(index),MLGMatrix1Row)
            End Get
        End Property
        
        Public Event MLGMatrix1RowChanging As MLGMatrix1RowChangeEventHandler
        
        Public Event MLGMatrix1RowChanged As MLGMatrix1RowChangeEventHandler
        
        Public Event MLGMatrix1RowDeleting As MLGMatrix1RowChangeEventHandler
        
        Public Event MLGMatrix1RowDeleted As MLGMatrix1RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrix1Row(ByVal row As MLGMatrix1Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrix1Row(ByVal CCCode As String, ByVal PercentAmount1 As Double, ByVal PercentAmount2 As Double, ByVal PercentAmount3 As Double, ByVal PercentAmount4 As Double, ByVal PercentAmount5 As Double, ByVal PercentAmount6 As Double, ByVal PercentAmount7 As Double, ByVal PercentAmount8 As Double, ByVal PercentAmount9 As Double, ByVal PercentAmount10 As Double, ByVal PercentAmount11 As Double, ByVal PercentAmount12 As Double) As MLGMatrix1Row
            Dim rowMLGMatrix1Row As MLGMatrix1Row = CType(Me.NewRow,MLGMatrix1Row)
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, PercentAmount11, PercentAmount12}
            rowMLGMatrix1Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrix1Row)
            Return rowMLGMatrix1Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrix1DataTable = CType(MyBase.Clone,MLGMatrix1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrix1DataTable()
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
            Me.columnPercentAmount11 = MyBase.Columns("PercentAmount11")
            Me.columnPercentAmount12 = MyBase.Columns("PercentAmount12")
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
            Me.columnPercentAmount11 = New Global.System.Data.DataColumn("PercentAmount11", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount11)
            Me.columnPercentAmount12 = New Global.System.Data.DataColumn("PercentAmount12", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount12)
            Me.columnCCCode.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrix1Row() As MLGMatrix1Row
            Return CType(Me.NewRow,MLGMatrix1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrix1Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrix1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MLGMatrix1RowChangedEvent) Is Nothing) Then
                RaiseEvent MLGMatrix1RowChanged(Me, New MLGMatrix1RowChangeEvent(CType(e.Row,MLGMatrix1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MLGMatrix1RowChangingEvent) Is Nothing) Then
                RaiseEvent MLGMatrix1RowChanging(Me, New MLGMatrix1RowChangeEvent(CType(e.Row,MLGMatrix1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MLGMatrix1RowDeletedEvent) Is Nothing) Then
                RaiseEvent MLGMatrix1RowDeleted(Me, New MLGMatrix1RowChangeEvent(CType(e.Row,MLGMatrix1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MLGMatrix1RowDeletingEvent) Is Nothing) Then
                RaiseEvent MLGMatrix1RowDeleting(Me, New MLGMatrix1RowChangeEvent(CType(e.Row,MLGMatrix1Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGMatrix1Row(ByVal row As MLGMatrix1Row)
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
            attribute2.FixedValue = "MLGMatrix1DataTable"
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class MLGMatrixTOCDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTOCShares As Global.System.Data.DataColumn
        
        Private columnTOCAmount1 As Global.System.Data.DataColumn
        
        Private columnTOCAmount2 As Global.System.Data.DataColumn
        
        Private columnTOCAmount3 As Global.System.Data.DataColumn
        
        Private columnTOCAmount4 As Global.System.Data.DataColumn
        
        Private columnTOCAmount5 As Global.System.Data.DataColumn
        
        Private columnTOCAmount6 As Global.System.Data.DataColumn
        
        Private columnTOCAmount7 As Global.System.Data.DataColumn
        
        Private columnTOCAmount8 As Global.System.Data.DataColumn
        
        Private columnTOCAmount9 As Global.System.Data.DataColumn
        
        Private columnTOCAmount10 As Global.System.Data.DataColumn
        
        Private columnTOCAmount11 As Global.System.Data.DataColumn
        
        Private columnTOCAmount12 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrixTOC"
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
        Public ReadOnly Property TOCSharesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCShares
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TOCAmount9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOCAmount9
            End Get
        End Property
        
        Public Event MLGMatrixTOCRowChanging As MLGMatrixTOCRowChangeEventHandler
        
        Public Event MLGMatrixTOCRowChanged As MLGMatrixTOCRowChangeEventHandler
        
        Public Event MLGMatrixTOCRowDeleting As MLGMatrixTOCRowChangeEventHandler
        
        Public Event MLGMatrixTOCRowDeleted As MLGMatrixTOCRowChangeEventHandler
        
    End Class
    
End Class
