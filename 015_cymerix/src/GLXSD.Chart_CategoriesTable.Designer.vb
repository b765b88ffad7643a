Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGTemp_tblVAT3DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGTemp_tblVAT3Row(ByVal row As MLGTemp_tblVAT3Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGTemp_tblVAT3Row( _
                    ByVal BkgVATCode As String,  _
                    ByVal BkgVATIncl As Boolean,  _
                    ByVal Vattext As String,  _
                    ByVal BkgamountDebit As Double,  _
                    ByVal BkgamountCredit As Double,  _
                    ByVal BkgVATBase As Double,  _
                    ByVal Vatnumvat As String,  _
                    ByVal Vattype As String,  _
                    ByVal VATKZ As String,  _
                    ByVal Bkgvoucher As Integer,  _
                    ByVal Bkgvouchseq As Integer,  _
                    ByVal BkgText As String,  _
                    ByVal Bkgvoudate As Date,  _
                    ByVal Bkgvatpercent As Double,  _
                    ByVal BkgOrigin As Integer,  _
                    ByVal Entered_By As String,  _
                    ByVal BkgVatpUsed As Double,  _
                    ByVal Bkgacctnum As String) As MLGTemp_tblVAT3Row
            Dim rowMLGTemp_tblVAT3Row As MLGTemp_tblVAT3Row = CType(Me.NewRow, MLGTemp_tblVAT3Row)
            Dim columnValuesArray() As Object = New Object() {BkgVATCode, BkgVATIncl, Vattext, BkgamountDebit, BkgamountCredit, BkgVATBase, Vatnumvat, Vattype, VATKZ, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, Entered_By, BkgVatpUsed, Bkgacctnum}
            rowMLGTemp_tblVAT3Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGTemp_tblVAT3Row)
            Return rowMLGTemp_tblVAT3Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGTemp_tblVAT3DataTable = CType(MyBase.Clone, MLGTemp_tblVAT3DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGTemp_tblVAT3DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBkgVATCode = MyBase.Columns("BkgVATCode")
            Me.columnBkgVATIncl = MyBase.Columns("BkgVATIncl")
            Me.columnVattext = MyBase.Columns("Vattext")
            Me.columnBkgamountDebit = MyBase.Columns("BkgamountDebit")
            Me.columnBkgamountCredit = MyBase.Columns("BkgamountCredit")
            Me.columnBkgVATBase = MyBase.Columns("BkgVATBase")
            Me.columnVatnumvat = MyBase.Columns("Vatnumvat")
            Me.columnVattype = MyBase.Columns("Vattype")
            Me.columnVATKZ = MyBase.Columns("VATKZ")
            Me.columnBkgvoucher = MyBase.Columns("Bkgvoucher")
            Me.columnBkgvouchseq = MyBase.Columns("Bkgvouchseq")
            Me.columnBkgText = MyBase.Columns("BkgText")
            Me.columnBkgvoudate = MyBase.Columns("Bkgvoudate")
            Me.columnBkgvatpercent = MyBase.Columns("Bkgvatpercent")
            Me.columnBkgOrigin = MyBase.Columns("BkgOrigin")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnBkgVatpUsed = MyBase.Columns("BkgVatpUsed")
            Me.columnBkgacctnum = MyBase.Columns("Bkgacctnum")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBkgVATCode = New Global.System.Data.DataColumn("BkgVATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATCode)
            Me.columnBkgVATIncl = New Global.System.Data.DataColumn("BkgVATIncl", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATIncl)
            Me.columnVattext = New Global.System.Data.DataColumn("Vattext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext)
            Me.columnBkgamountDebit = New Global.System.Data.DataColumn("BkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountDebit)
            Me.columnBkgamountCredit = New Global.System.Data.DataColumn("BkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountCredit)
            Me.columnBkgVATBase = New Global.System.Data.DataColumn("BkgVATBase", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATBase)
            Me.columnVatnumvat = New Global.System.Data.DataColumn("Vatnumvat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatnumvat)
            Me.columnVattype = New Global.System.Data.DataColumn("Vattype", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattype)
            Me.columnVATKZ = New Global.System.Data.DataColumn("VATKZ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATKZ)
            Me.columnBkgvoucher = New Global.System.Data.DataColumn("Bkgvoucher", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher)
            Me.columnBkgvouchseq = New Global.System.Data.DataColumn("Bkgvouchseq", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchseq)
            Me.columnBkgText = New Global.System.Data.DataColumn("BkgText", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgText)
            Me.columnBkgvoudate = New Global.System.Data.DataColumn("Bkgvoudate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoudate)
            Me.columnBkgvatpercent = New Global.System.Data.DataColumn("Bkgvatpercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvatpercent)
            Me.columnBkgOrigin = New Global.System.Data.DataColumn("BkgOrigin", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgOrigin)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnBkgVatpUsed = New Global.System.Data.DataColumn("BkgVatpUsed", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVatpUsed)
            Me.columnBkgacctnum = New Global.System.Data.DataColumn("Bkgacctnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnum)
            Me.columnBkgVATCode.MaxLength = 255
            Me.columnVattext.MaxLength = 30
            Me.columnVatnumvat.MaxLength = 10
            Me.columnVattype.MaxLength = 1
            Me.columnVATKZ.MaxLength = 3
            Me.columnBkgText.MaxLength = 255
            Me.columnEntered_By.MaxLength = 255
            Me.columnBkgacctnum.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGTemp_tblVAT3Row() As MLGTemp_tblVAT3Row
            Return CType(Me.NewRow, MLGTemp_tblVAT3Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGTemp_tblVAT3Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGTemp_tblVAT3Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGTemp_tblVAT3RowChanged(Me, New MLGTemp_tblVAT3RowChangeEvent(CType(e.Row, MLGTemp_tblVAT3Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGTemp_tblVAT3RowChanging(Me, New MLGTemp_tblVAT3RowChangeEvent(CType(e.Row, MLGTemp_tblVAT3Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGTemp_tblVAT3RowDeleted(Me, New MLGTemp_tblVAT3RowChangeEvent(CType(e.Row, MLGTemp_tblVAT3Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGTemp_tblVAT3RowDeleting(Me, New MLGTemp_tblVAT3RowChangeEvent(CType(e.Row, MLGTemp_tblVAT3Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGTemp_tblVAT3Row(ByVal row As MLGTemp_tblVAT3Row)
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
            attribute2.FixedValue = "MLGTemp_tblVAT3DataTable"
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
    Partial Public Class Chart_CategoriesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnNr As Global.System.Data.DataColumn
        
        Private columnCode As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Chart Categories"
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
        Public ReadOnly Property NrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Date_EnteredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Entered
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Entered_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntered_By
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Date_UpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Updated
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Updated_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdated_By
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Chart_CategoriesRow
            Get
                Return CType(Me.Rows(index),Chart_CategoriesRow)
            End Get
        End Property
        
        Public Event Chart_CategoriesRowChanging As Chart_CategoriesRowChangeEventHandler
        
        Public Event Chart_CategoriesRowChanged As Chart_CategoriesRowChangeEventHandler
        
        Public Event Chart_CategoriesRowDeleting As Chart_CategoriesRowChangeEventHandler
        
        Public Event Chart_CategoriesRowDeleted As Chart_CategoriesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddChart_CategoriesRow(ByVal row As Chart_CategoriesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddChart_CategoriesRow( _
                    ByVal Nr As Short,  _
                    ByVal Code As String,  _
                    ByVal Description As String,  _
                    ByVal Date_Entered As Date,  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Date,  _
                    ByVal Updated_By As String) As Chart_CategoriesRow
            Dim rowChart_CategoriesRow As Chart_CategoriesRow = CType(Me.NewRow, Chart_CategoriesRow)
            Dim columnValuesArray() As Object = New Object() {Nr, Code, Description, Date_Entered, Entered_By, Date_Updated, Updated_By}
            rowChart_CategoriesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowChart_CategoriesRow)
            Return rowChart_CategoriesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByNr(ByVal Nr As Short) As Chart_CategoriesRow
            Return CType(Me.Rows.Find(New Object() {Nr}),Chart_CategoriesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Chart_CategoriesDataTable = CType(MyBase.Clone, Chart_CategoriesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Chart_CategoriesDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnNr = MyBase.Columns("Nr")
            Me.columnCode = MyBase.Columns("Code")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNr = New Global.System.Data.DataColumn("Nr", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNr)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnNr}, true))
            Me.columnNr.AllowDBNull = false
            Me.columnNr.Unique = true
            Me.columnCode.MaxLength = 10
            Me.columnDescription.MaxLength = 30
            Me.columnEntered_By.MaxLength = 10
            Me.columnUpdated_By.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewChart_CategoriesRow() As Chart_CategoriesRow
            Return CType(Me.NewRow, Chart_CategoriesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Chart_CategoriesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Chart_CategoriesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Chart_CategoriesRowChanged(Me, New Chart_CategoriesRowChangeEvent(CType(e.Row,Chart_CategoriesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Chart_CategoriesRowChanging(Me, New Chart_CategoriesRowChangeEvent(CType(e.Row,Chart_CategoriesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Chart_CategoriesRowDeleted(Me, New Chart_CategoriesRowChangeEvent(CType(e.Row,Chart_CategoriesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Chart_CategoriesRowDeleting(Me, New Chart_CategoriesRowChangeEvent(CType(e.Row,Chart_CategoriesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveChart_CategoriesRow(ByVal row As Chart_CategoriesRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
