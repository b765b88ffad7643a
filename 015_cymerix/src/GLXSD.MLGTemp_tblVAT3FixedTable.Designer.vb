Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGTemp_tblVAT3SubDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGTemp_tblVAT3SubRowDeleting(Me, New MLGTemp_tblVAT3SubRowChangeEvent(CType(e.Row,MLGTemp_tblVAT3SubRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGTemp_tblVAT3SubRow(ByVal row As MLGTemp_tblVAT3SubRow)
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
            attribute2.FixedValue = "MLGTemp_tblVAT3SubDataTable"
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
    Partial Public Class MLGTemp_tblVAT3FixedDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnBkgentrydate As Global.System.Data.DataColumn
        
        Private columnBkgVATCode As Global.System.Data.DataColumn
        
        Private columnBkgVATIncl As Global.System.Data.DataColumn
        
        Private columnBkgamountDebit As Global.System.Data.DataColumn
        
        Private columnBkgamountCredit As Global.System.Data.DataColumn
        
        Private columnBkgVATBase As Global.System.Data.DataColumn
        
        Private columnBkgvoucher As Global.System.Data.DataColumn
        
        Private columnBkgvouchseq As Global.System.Data.DataColumn
        
        Private columnBkgText As Global.System.Data.DataColumn
        
        Private columnBkgvoudate As Global.System.Data.DataColumn
        
        Private columnBkgvatpercent As Global.System.Data.DataColumn
        
        Private columnBkgOrigin As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnBkgVatpUsed As Global.System.Data.DataColumn
        
        Private columnBkgacctnum As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGTemp_tblVAT3Fixed"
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
        Public ReadOnly Property BkgentrydateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgentrydate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountDebit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATBaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATBase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvoucherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvouchseqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchseq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgTextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgText
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvoudateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoudate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvatpercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvatpercent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgOriginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgOrigin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Entered_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntered_By
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVatpUsedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVatpUsed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgacctnumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnum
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGTemp_tblVAT3FixedRow
            Get
                Return CType(Me.Rows(index),MLGTemp_tblVAT3FixedRow)
            End Get
        End Property
        
        Public Event MLGTemp_tblVAT3FixedRowChanging As MLGTemp_tblVAT3FixedRowChangeEventHandler
        
        Public Event MLGTemp_tblVAT3FixedRowChanged As MLGTemp_tblVAT3FixedRowChangeEventHandler
        
        Public Event MLGTemp_tblVAT3FixedRowDeleting As MLGTemp_tblVAT3FixedRowChangeEventHandler
        
        Public Event MLGTemp_tblVAT3FixedRowDeleted As MLGTemp_tblVAT3FixedRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGTemp_tblVAT3FixedRow(ByVal row As MLGTemp_tblVAT3FixedRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGTemp_tblVAT3FixedRow( _
                    ByVal Bkgentrydate As Date,  _
                    ByVal BkgVATCode As String,  _
                    ByVal BkgVATIncl As Boolean,  _
                    ByVal BkgamountDebit As Double,  _
                    ByVal BkgamountCredit As Double,  _
                    ByVal BkgVATBase As Double,  _
                    ByVal Bkgvoucher As Integer,  _
                    ByVal Bkgvouchseq As Integer,  _
                    ByVal BkgText As String,  _
                    ByVal Bkgvoudate As Date,  _
                    ByVal Bkgvatpercent As Double,  _
                    ByVal BkgOrigin As Integer,  _
                    ByVal Entered_By As String,  _
                    ByVal BkgVatpUsed As Double,  _
                    ByVal Bkgacctnum As String) As MLGTemp_tblVAT3FixedRow
            Dim rowMLGTemp_tblVAT3FixedRow As MLGTemp_tblVAT3FixedRow = CType(Me.NewRow,MLGTemp_tblVAT3FixedRow)
            Dim columnValuesArray() As Object = New Object() {Bkgentrydate, BkgVATCode, BkgVATIncl, BkgamountDebit, BkgamountCredit, BkgVATBase, Bkgvoucher, Bkgvouchseq, BkgText, Bkgvoudate, Bkgvatpercent, BkgOrigin, Entered_By, BkgVatpUsed, Bkgacctnum}
            rowMLGTemp_tblVAT3FixedRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGTemp_tblVAT3FixedRow)
            Return rowMLGTemp_tblVAT3FixedRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGTemp_tblVAT3FixedDataTable = CType(MyBase.Clone,MLGTemp_tblVAT3FixedDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGTemp_tblVAT3FixedDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBkgentrydate = MyBase.Columns("Bkgentrydate")
            Me.columnBkgVATCode = MyBase.Columns("BkgVATCode")
            Me.columnBkgVATIncl = MyBase.Columns("BkgVATIncl")
            Me.columnBkgamountDebit = MyBase.Columns("BkgamountDebit")
            Me.columnBkgamountCredit = MyBase.Columns("BkgamountCredit")
            Me.columnBkgVATBase = MyBase.Columns("BkgVATBase")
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
            Me.columnBkgentrydate = New Global.System.Data.DataColumn("Bkgentrydate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgentrydate)
            Me.columnBkgVATCode = New Global.System.Data.DataColumn("BkgVATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATCode)
            Me.columnBkgVATIncl = New Global.System.Data.DataColumn("BkgVATIncl", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATIncl)
            Me.columnBkgamountDebit = New Global.System.Data.DataColumn("BkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountDebit)
            Me.columnBkgamountCredit = New Global.System.Data.DataColumn("BkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountCredit)
            Me.columnBkgVATBase = New Global.System.Data.DataColumn("BkgVATBase", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATBase)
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
            Me.columnBkgText.MaxLength = 255
            Me.columnEntered_By.MaxLength = 255
            Me.columnBkgacctnum.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGTemp_tblVAT3FixedRow() As MLGTemp_tblVAT3FixedRow
            Return CType(Me.NewRow,MLGTemp_tblVAT3FixedRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGTemp_tblVAT3FixedRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGTemp_tblVAT3FixedRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGTemp_tblVAT3FixedRowChanged(Me, New MLGTemp_tblVAT3FixedRowChangeEvent(CType(e.Row,MLGTemp_tblVAT3FixedRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGTemp_tblVAT3FixedRowChanging(Me, New MLGTemp_tblVAT3FixedRowChangeEvent(CType(e.Row,MLGTemp_tblVAT3FixedRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGTemp_tblVAT3FixedRowDeleted(Me, New MLGTemp_tblVAT3FixedRowChangeEvent(CType(e.Row,MLGTemp_tblVAT3FixedRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGTemp_tblVAT3FixedRowDeleting(Me, New MLGTemp_tblVAT3FixedRowChangeEvent(CType(e.Row,MLGTemp_tblVAT3FixedRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGTemp_tblVAT3FixedRow(ByVal row As MLGTemp_tblVAT3FixedRow)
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
            attribute2.FixedValue = "MLGTemp_tblVAT3FixedDataTable"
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
    Partial Public Class MLGMatrix2DataTable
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
        
        Private columnCCDesc As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrix2"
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
        
        Public Event MLGMatrix2RowChanging As MLGMatrix2RowChangeEventHandler
        
        Public Event MLGMatrix2RowChanged As MLGMatrix2RowChangeEventHandler
        
        Public Event MLGMatrix2RowDeleting As MLGMatrix2RowChangeEventHandler
        
        Public Event MLGMatrix2RowDeleted As MLGMatrix2RowChangeEventHandler
        
    End Class
    
End Class
