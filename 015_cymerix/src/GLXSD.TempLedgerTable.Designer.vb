Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TempStartBalance1DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByBkgacctnum(ByVal Bkgacctnum As String) As TempStartBalance1Row
            Return CType(Me.Rows.Find(New Object() {Bkgacctnum}),TempStartBalance1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TempStartBalance1DataTable = CType(MyBase.Clone,TempStartBalance1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TempStartBalance1DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBkgacctnum = MyBase.Columns("Bkgacctnum")
            Me.columnSumOfSumOfBkgamountDebit = MyBase.Columns("SumOfSumOfBkgamountDebit")
            Me.columnSumOfSumOfBkgamountCredit = MyBase.Columns("SumOfSumOfBkgamountCredit")
            Me.columnSumOfSumOfBkgFCAmount = MyBase.Columns("SumOfSumOfBkgFCAmount")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBkgacctnum = New Global.System.Data.DataColumn("Bkgacctnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnum)
            Me.columnSumOfSumOfBkgamountDebit = New Global.System.Data.DataColumn("SumOfSumOfBkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfSumOfBkgamountDebit)
            Me.columnSumOfSumOfBkgamountCredit = New Global.System.Data.DataColumn("SumOfSumOfBkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfSumOfBkgamountCredit)
            Me.columnSumOfSumOfBkgFCAmount = New Global.System.Data.DataColumn("SumOfSumOfBkgFCAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfSumOfBkgFCAmount)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnBkgacctnum}, true))
            Me.columnBkgacctnum.AllowDBNull = false
            Me.columnBkgacctnum.Unique = true
            Me.columnBkgacctnum.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTempStartBalance1Row() As TempStartBalance1Row
            Return CType(Me.NewRow,TempStartBalance1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TempStartBalance1Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TempStartBalance1Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TempStartBalance1RowChanged(Me, New TempStartBalance1RowChangeEvent(CType(e.Row,TempStartBalance1Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TempStartBalance1RowChanging(Me, New TempStartBalance1RowChangeEvent(CType(e.Row,TempStartBalance1Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TempStartBalance1RowDeleted(Me, New TempStartBalance1RowChangeEvent(CType(e.Row,TempStartBalance1Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TempStartBalance1RowDeleting(Me, New TempStartBalance1RowChangeEvent(CType(e.Row,TempStartBalance1Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTempStartBalance1Row(ByVal row As TempStartBalance1Row)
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
            attribute2.FixedValue = "TempStartBalance1DataTable"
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
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class TempLedgerDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnBkgacctnum As Global.System.Data.DataColumn
        
        Private columnBkgentrydate As Global.System.Data.DataColumn
        
        Private columnBkgvoudate As Global.System.Data.DataColumn
        
        Private columnBkgamountDebit As Global.System.Data.DataColumn
        
        Private columnBkgamountCredit As Global.System.Data.DataColumn
        
        Private columnBkgvoucher As Global.System.Data.DataColumn
        
        Private columnBkgvouchergr As Global.System.Data.DataColumn
        
        Private columnBkgacctnumOpp As Global.System.Data.DataColumn
        
        Private columnBkgtext As Global.System.Data.DataColumn
        
        Private columnBkgFCCode As Global.System.Data.DataColumn
        
        Private columnBkgFCAmount As Global.System.Data.DataColumn
        
        Private columnBkgCC As Global.System.Data.DataColumn
        
        Private columnBkgCO As Global.System.Data.DataColumn
        
        Private columnBkgExchRate As Global.System.Data.DataColumn
        
        Private columnBkgVATCode As Global.System.Data.DataColumn
        
        Private columnBkgTranNr As Global.System.Data.DataColumn
        
        Private columnBkgtext1 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TempLedger"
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
        Public ReadOnly Property BkgacctnumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgentrydateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgentrydate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvoudateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoudate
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
        Public ReadOnly Property BkgvoucherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgvouchergrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchergr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgacctnumOppColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnumOpp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgtextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgFCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgFCAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgCCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgExchRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgExchRate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgVATCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BkgTranNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgTranNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Bkgtext1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext1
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As TempLedgerRow
            Get
                Return CType(Me.Rows(index),TempLedgerRow)
            End Get
        End Property
        
        Public Event TempLedgerRowChanging As TempLedgerRowChangeEventHandler
        
        Public Event TempLedgerRowChanged As TempLedgerRowChangeEventHandler
        
        Public Event TempLedgerRowDeleting As TempLedgerRowChangeEventHandler
        
        Public Event TempLedgerRowDeleted As TempLedgerRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTempLedgerRow(ByVal row As TempLedgerRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTempLedgerRow(ByVal Bkgacctnum As String, ByVal Bkgentrydate As Date, ByVal Bkgvoudate As Date, ByVal BkgamountDebit As Double, ByVal BkgamountCredit As Double, ByVal Bkgvoucher As Integer, ByVal Bkgvouchergr As String, ByVal BkgacctnumOpp As String, ByVal Bkgtext As String, ByVal BkgFCCode As String, ByVal BkgFCAmount As Double, ByVal BkgCC As String, ByVal BkgCO As String, ByVal BkgExchRate As String, ByVal BkgVATCode As String, ByVal BkgTranNr As Integer, ByVal Bkgtext1 As String) As TempLedgerRow
            Dim rowTempLedgerRow As TempLedgerRow = CType(Me.NewRow,TempLedgerRow)
            Dim columnValuesArray() As Object = New Object() {Bkgacctnum, Bkgentrydate, Bkgvoudate, BkgamountDebit, BkgamountCredit, Bkgvoucher, Bkgvouchergr, BkgacctnumOpp, Bkgtext, BkgFCCode, BkgFCAmount, BkgCC, BkgCO, BkgExchRate, BkgVATCode, BkgTranNr, Bkgtext1}
            rowTempLedgerRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTempLedgerRow)
            Return rowTempLedgerRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TempLedgerDataTable = CType(MyBase.Clone,TempLedgerDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TempLedgerDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBkgacctnum = MyBase.Columns("Bkgacctnum")
            Me.columnBkgentrydate = MyBase.Columns("Bkgentrydate")
            Me.columnBkgvoudate = MyBase.Columns("Bkgvoudate")
            Me.columnBkgamountDebit = MyBase.Columns("BkgamountDebit")
            Me.columnBkgamountCredit = MyBase.Columns("BkgamountCredit")
            Me.columnBkgvoucher = MyBase.Columns("Bkgvoucher")
            Me.columnBkgvouchergr = MyBase.Columns("Bkgvouchergr")
            Me.columnBkgacctnumOpp = MyBase.Columns("BkgacctnumOpp")
            Me.columnBkgtext = MyBase.Columns("Bkgtext")
            Me.columnBkgFCCode = MyBase.Columns("BkgFCCode")
            Me.columnBkgFCAmount = MyBase.Columns("BkgFCAmount")
            Me.columnBkgCC = MyBase.Columns("BkgCC")
            Me.columnBkgCO = MyBase.Columns("BkgCO")
            Me.columnBkgExchRate = MyBase.Columns("BkgExchRate")
            Me.columnBkgVATCode = MyBase.Columns("BkgVATCode")
            Me.columnBkgTranNr = MyBase.Columns("BkgTranNr")
            Me.columnBkgtext1 = MyBase.Columns("Bkgtext1")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBkgacctnum = New Global.System.Data.DataColumn("Bkgacctnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnum)
            Me.columnBkgentrydate = New Global.System.Data.DataColumn("Bkgentrydate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgentrydate)
            Me.columnBkgvoudate = New Global.System.Data.DataColumn("Bkgvoudate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoudate)
            Me.columnBkgamountDebit = New Global.System.Data.DataColumn("BkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountDebit)
            Me.columnBkgamountCredit = New Global.System.Data.DataColumn("BkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountCredit)
            Me.columnBkgvoucher = New Global.System.Data.DataColumn("Bkgvoucher", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher)
            Me.columnBkgvouchergr = New Global.System.Data.DataColumn("Bkgvouchergr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchergr)
            Me.columnBkgacctnumOpp = New Global.System.Data.DataColumn("BkgacctnumOpp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnumOpp)
            Me.columnBkgtext = New Global.System.Data.DataColumn("Bkgtext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext)
            Me.columnBkgFCCode = New Global.System.Data.DataColumn("BkgFCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCCode)
            Me.columnBkgFCAmount = New Global.System.Data.DataColumn("BkgFCAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCAmount)
            Me.columnBkgCC = New Global.System.Data.DataColumn("BkgCC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCC)
            Me.columnBkgCO = New Global.System.Data.DataColumn("BkgCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCO)
            Me.columnBkgExchRate = New Global.System.Data.DataColumn("BkgExchRate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgExchRate)
            Me.columnBkgVATCode = New Global.System.Data.DataColumn("BkgVATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATCode)
            Me.columnBkgTranNr = New Global.System.Data.DataColumn("BkgTranNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgTranNr)
            Me.columnBkgtext1 = New Global.System.Data.DataColumn("Bkgtext1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext1)
            Me.columnBkgacctnum.MaxLength = 10
            Me.columnBkgvouchergr.MaxLength = 3
            Me.columnBkgacctnumOpp.MaxLength = 10
            Me.columnBkgtext.MaxLength = 50
            Me.columnBkgFCCode.MaxLength = 3
            Me.columnBkgCC.MaxLength = 10
            Me.columnBkgCO.MaxLength = 10
            Me.columnBkgExchRate.MaxLength = 20
            Me.columnBkgVATCode.MaxLength = 4
            Me.columnBkgtext1.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTempLedgerRow() As TempLedgerRow
            Return CType(Me.NewRow,TempLedgerRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TempLedgerRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TempLedgerRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TempLedgerRowChanged(Me, New TempLedgerRowChangeEvent(CType(e.Row,TempLedgerRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent TempLedgerRowChanging(Me, New TempLedgerRowChangeEvent(CType(e.Row,TempLedgerRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TempLedgerRowDeleted(Me, New TempLedgerRowChangeEvent(CType(e.Row,TempLedgerRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TempLedgerRowDeleting(Me, New TempLedgerRowChangeEvent(CType(e.Row,TempLedgerRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTempLedgerRow(ByVal row As TempLedgerRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
