Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempCostSharingDataTable
        Inherits Global.System.Data.DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TempCostSharingRowDeleted(Me, New TempCostSharingRowChangeEvent(CType(e.Row,TempCostSharingRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TempCostSharingRowDeleting(Me, New TempCostSharingRowChangeEvent(CType(e.Row,TempCostSharingRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTempCostSharingRow(ByVal row As TempCostSharingRow)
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
            attribute2.FixedValue = "TempCostSharingDataTable"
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
    Partial Public Class MLG004DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnVattype As Global.System.Data.DataColumn
        
        Private columnVattext As Global.System.Data.DataColumn
        
        Private columnVatpercent As Global.System.Data.DataColumn
        
        Private columnVatnumvat As Global.System.Data.DataColumn
        
        Private columnVatinclu As Global.System.Data.DataColumn
        
        Private columnVatdeduct As Global.System.Data.DataColumn
        
        Private columnVatdeductp As Global.System.Data.DataColumn
        
        Private columnVatinvest As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        Private columnVATKZ As Global.System.Data.DataColumn
        
        Private columnVattext2 As Global.System.Data.DataColumn
        
        Private columnVattext3 As Global.System.Data.DataColumn
        
        Private columnVatcat As Global.System.Data.DataColumn
        
        Private columnVatpercent2 As Global.System.Data.DataColumn
        
        Private columnVatdate2 As Global.System.Data.DataColumn
        
        Private columnVattextB As Global.System.Data.DataColumn
        
        Private columnVattext2B As Global.System.Data.DataColumn
        
        Private columnVattext3B As Global.System.Data.DataColumn
        
        Private columnVatUrproduktion As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLG004"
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
        Public ReadOnly Property VattypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattype
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VattextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatpercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatpercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatnumvatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatnumvat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatincluColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatinclu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatdeductColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatdeduct
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatdeductpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatdeductp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatinvestColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatinvest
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VATKZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVATKZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vattext2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattext2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vattext3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattext3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatcatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatcat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vatpercent2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatpercent2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vatdate2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatdate2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VattextBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattextB
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vattext2BColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattext2B
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vattext3BColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVattext3B
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatUrproduktionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatUrproduktion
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLG004Row
            Get
                Return CType(Me.Rows(index),MLG004Row)
            End Get
        End Property
        
        Public Event MLG004RowChanging As MLG004RowChangeEventHandler
        
        Public Event MLG004RowChanged As MLG004RowChangeEventHandler
        
        Public Event MLG004RowDeleting As MLG004RowChangeEventHandler
        
        Public Event MLG004RowDeleted As MLG004RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLG004Row(ByVal row As MLG004Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLG004Row(ByVal Vattype As String, ByVal Vattext As String, ByVal Vatpercent As Double, ByVal Vatnumvat As String, ByVal Vatinclu As Boolean, ByVal Vatdeduct As Boolean, ByVal Vatdeductp As Double, ByVal Vatinvest As Boolean, ByVal Date_Entered As Date, ByVal Entered_By As String, ByVal Date_Updated As Date, ByVal Updated_By As String, ByVal VATKZ As String, ByVal Vattext2 As String, ByVal Vattext3 As String, ByVal Vatcat As String, ByVal Vatpercent2 As Double, ByVal Vatdate2 As Date, ByVal VattextB As String, ByVal Vattext2B As String, ByVal Vattext3B As String, ByVal VatUrproduktion As Boolean) As MLG004Row
            Dim rowMLG004Row As MLG004Row = CType(Me.NewRow,MLG004Row)
            Dim columnValuesArray() As Object = New Object() {Vattype, Vattext, Vatpercent, Vatnumvat, Vatinclu, Vatdeduct, Vatdeductp, Vatinvest, Date_Entered, Entered_By, Date_Updated, Updated_By, VATKZ, Vattext2, Vattext3, Vatcat, Vatpercent2, Vatdate2, VattextB, Vattext2B, Vattext3B, VatUrproduktion}
            rowMLG004Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLG004Row)
            Return rowMLG004Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByVatcat(ByVal Vatcat As String) As MLG004Row
            Return CType(Me.Rows.Find(New Object() {Vatcat}),MLG004Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLG004DataTable = CType(MyBase.Clone,MLG004DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLG004DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnVattype = MyBase.Columns("Vattype")
            Me.columnVattext = MyBase.Columns("Vattext")
            Me.columnVatpercent = MyBase.Columns("Vatpercent")
            Me.columnVatnumvat = MyBase.Columns("Vatnumvat")
            Me.columnVatinclu = MyBase.Columns("Vatinclu")
            Me.columnVatdeduct = MyBase.Columns("Vatdeduct")
            Me.columnVatdeductp = MyBase.Columns("Vatdeductp")
            Me.columnVatinvest = MyBase.Columns("Vatinvest")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnVATKZ = MyBase.Columns("VATKZ")
            Me.columnVattext2 = MyBase.Columns("Vattext2")
            Me.columnVattext3 = MyBase.Columns("Vattext3")
            Me.columnVatcat = MyBase.Columns("Vatcat")
            Me.columnVatpercent2 = MyBase.Columns("Vatpercent2")
            Me.columnVatdate2 = MyBase.Columns("Vatdate2")
            Me.columnVattextB = MyBase.Columns("VattextB")
            Me.columnVattext2B = MyBase.Columns("Vattext2B")
            Me.columnVattext3B = MyBase.Columns("Vattext3B")
            Me.columnVatUrproduktion = MyBase.Columns("VatUrproduktion")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnVattype = New Global.System.Data.DataColumn("Vattype", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattype)
            Me.columnVattext = New Global.System.Data.DataColumn("Vattext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext)
            Me.columnVatpercent = New Global.System.Data.DataColumn("Vatpercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatpercent)
            Me.columnVatnumvat = New Global.System.Data.DataColumn("Vatnumvat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatnumvat)
            Me.columnVatinclu = New Global.System.Data.DataColumn("Vatinclu", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatinclu)
            Me.columnVatdeduct = New Global.System.Data.DataColumn("Vatdeduct", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatdeduct)
            Me.columnVatdeductp = New Global.System.Data.DataColumn("Vatdeductp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatdeductp)
            Me.columnVatinvest = New Global.System.Data.DataColumn("Vatinvest", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatinvest)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnVATKZ = New Global.System.Data.DataColumn("VATKZ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVATKZ)
            Me.columnVattext2 = New Global.System.Data.DataColumn("Vattext2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext2)
            Me.columnVattext3 = New Global.System.Data.DataColumn("Vattext3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext3)
            Me.columnVatcat = New Global.System.Data.DataColumn("Vatcat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatcat)
            Me.columnVatpercent2 = New Global.System.Data.DataColumn("Vatpercent2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatpercent2)
            Me.columnVatdate2 = New Global.System.Data.DataColumn("Vatdate2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatdate2)
            Me.columnVattextB = New Global.System.Data.DataColumn("VattextB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattextB)
            Me.columnVattext2B = New Global.System.Data.DataColumn("Vattext2B", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext2B)
            Me.columnVattext3B = New Global.System.Data.DataColumn("Vattext3B", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVattext3B)
            Me.columnVatUrproduktion = New Global.System.Data.DataColumn("VatUrproduktion", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatUrproduktion)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnVatcat}, true))
            Me.columnVattype.MaxLength = 1
            Me.columnVattext.MaxLength = 30
            Me.columnVatnumvat.MaxLength = 10
            Me.columnEntered_By.MaxLength = 10
            Me.columnUpdated_By.MaxLength = 10
            Me.columnVATKZ.MaxLength = 3
            Me.columnVattext2.MaxLength = 30
            Me.columnVattext3.MaxLength = 30
            Me.columnVatcat.AllowDBNull = false
            Me.columnVatcat.Unique = true
            Me.columnVatcat.MaxLength = 4
            Me.columnVattextB.MaxLength = 30
            Me.columnVattext2B.MaxLength = 30
            Me.columnVattext3B.MaxLength = 30
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLG004Row() As MLG004Row
            Return CType(Me.NewRow,MLG004Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLG004Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLG004Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLG004RowChanged(Me, New MLG004RowChangeEvent(CType(e.Row,MLG004Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLG004RowChanging(Me, New MLG004RowChangeEvent(CType(e.Row,MLG004Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLG004RowDeleted(Me, New MLG004RowChangeEvent(CType(e.Row,MLG004Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLG004RowDeleting(Me, New MLG004RowChangeEvent(CType(e.Row,MLG004Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLG004Row(ByVal row As MLG004Row)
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
            attribute2.FixedValue = "MLG004DataTable"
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
    
End Class
