Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet

    Partial Public Class TempGLJournalDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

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
            attribute2.FixedValue = "TempGLJournalDataTable"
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
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class tblTemp26DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnBkgvouchergr As Global.System.Data.DataColumn

        Private columnBkgvoucher As Global.System.Data.DataColumn

        Private columnBkgvouchseq As Global.System.Data.DataColumn

        Private columnBkgentrydate As Global.System.Data.DataColumn

        Private columnBkgvoudate As Global.System.Data.DataColumn

        Private columnBkgacctnum As Global.System.Data.DataColumn

        Private columnBkgacctnumOpp As Global.System.Data.DataColumn

        Private columnBkgtext As Global.System.Data.DataColumn

        Private columnBkgamountDebit As Global.System.Data.DataColumn

        Private columnBkgamountCredit As Global.System.Data.DataColumn

        Private columnBkgvouseqvat As Global.System.Data.DataColumn

        Private columnBkgTranNr As Global.System.Data.DataColumn

        Private columnBkgFCCode As Global.System.Data.DataColumn

        Private columnBkgFCAmount As Global.System.Data.DataColumn

        Private columnBkgExchRate As Global.System.Data.DataColumn

        Private columnBkgVATBase As Global.System.Data.DataColumn

        Private columnBkgVATCode As Global.System.Data.DataColumn

        Private columnBkgVATPercent As Global.System.Data.DataColumn

        Private columnBkgVATIncl As Global.System.Data.DataColumn

        Private columnBkgVATFixed As Global.System.Data.DataColumn

        Private columnBkgOrigin As Global.System.Data.DataColumn

        Private columnBkgVATPaid As Global.System.Data.DataColumn

        Private columnBkgVATPaidDate As Global.System.Data.DataColumn

        Private columnBkgCC As Global.System.Data.DataColumn

        Private columnBkgCO As Global.System.Data.DataColumn

        Private columnBkgvoucher1 As Global.System.Data.DataColumn

        Private columnBkgtext1 As Global.System.Data.DataColumn

        Private columnDate_Entered As Global.System.Data.DataColumn

        Private columnEntered_By As Global.System.Data.DataColumn

        Private columnDate_Updated As Global.System.Data.DataColumn

        Private columnUpdated_By As Global.System.Data.DataColumn

        Private columnBkgVatpUsed As Global.System.Data.DataColumn

        Private columnICCode As Global.System.Data.DataColumn

        Private columnTFlag As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "tblTemp26"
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
        Public ReadOnly Property BkgvouchergrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchergr
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgvoucherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgvouchseqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouchseq
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgentrydateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgentrydate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgvoudateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoudate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgacctnumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnum
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgacctnumOppColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgacctnumOpp
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgtextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountDebit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgamountCredit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgvouseqvatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvouseqvat
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgTranNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgTranNr
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgFCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgFCAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgFCAmount
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgExchRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgExchRate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATBaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATBase
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPercent
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATIncl
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATFixedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATFixed
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgOriginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgOrigin
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATPaidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPaid
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVATPaidDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVATPaidDate
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgCCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgCOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgCO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Bkgvoucher1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgvoucher1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Bkgtext1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgtext1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Date_EnteredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Entered
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Entered_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEntered_By
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Date_UpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Updated
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Updated_ByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUpdated_By
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BkgVatpUsedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBkgVatpUsed
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ICCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnICCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property TFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTFlag
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Browsable(false)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblTemp26Row
            Get
                Return CType(Me.Rows(index), tblTemp26Row)
            End Get
        End Property

        Public Event tblTemp26RowChanging As tblTemp26RowChangeEventHandler

        Public Event tblTemp26RowChanged As tblTemp26RowChangeEventHandler

        Public Event tblTemp26RowDeleting As tblTemp26RowChangeEventHandler

        Public Event tblTemp26RowDeleted As tblTemp26RowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddtblTemp26Row(ByVal row As tblTemp26Row)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddtblTemp26Row(ByVal Bkgvouchergr As String, ByVal Bkgvoucher As Integer, ByVal Bkgvouchseq As Integer, ByVal Bkgentrydate As Date, ByVal Bkgvoudate As Date, ByVal Bkgacctnum As String, ByVal BkgacctnumOpp As String, ByVal Bkgtext As String, ByVal BkgamountDebit As Double, ByVal BkgamountCredit As Double, ByVal Bkgvouseqvat As Integer, ByVal BkgTranNr As Integer, ByVal BkgFCCode As String, ByVal BkgFCAmount As Double, ByVal BkgExchRate As Double, ByVal BkgVATBase As Double, ByVal BkgVATCode As String, ByVal BkgVATPercent As Double, ByVal BkgVATIncl As Boolean, ByVal BkgVATFixed As Boolean, ByVal BkgOrigin As Integer, ByVal BkgVATPaid As Boolean, ByVal BkgVATPaidDate As Date, ByVal BkgCC As String, ByVal BkgCO As String, ByVal Bkgvoucher1 As String, ByVal Bkgtext1 As String, ByVal Date_Entered As Date, ByVal Entered_By As String, ByVal Date_Updated As Date, ByVal Updated_By As String, ByVal BkgVatpUsed As Double, ByVal ICCode As String, ByVal TFlag As Integer) As tblTemp26Row
            Dim rowtblTemp26Row As tblTemp26Row = CType(Me.NewRow, tblTemp26Row)
            Dim columnValuesArray() As Object = New Object() {Bkgvouchergr, Bkgvoucher, Bkgvouchseq, Bkgentrydate, Bkgvoudate, Bkgacctnum, BkgacctnumOpp, Bkgtext, BkgamountDebit, BkgamountCredit, Bkgvouseqvat, BkgTranNr, BkgFCCode, BkgFCAmount, BkgExchRate, BkgVATBase, BkgVATCode, BkgVATPercent, BkgVATIncl, BkgVATFixed, BkgOrigin, BkgVATPaid, BkgVATPaidDate, BkgCC, BkgCO, Bkgvoucher1, Bkgtext1, Date_Entered, Entered_By, Date_Updated, Updated_By, BkgVatpUsed, ICCode, TFlag}
            rowtblTemp26Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblTemp26Row)
            Return rowtblTemp26Row
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblTemp26DataTable = CType(MyBase.Clone, tblTemp26DataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblTemp26DataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnBkgvouchergr = MyBase.Columns("Bkgvouchergr")
            Me.columnBkgvoucher = MyBase.Columns("Bkgvoucher")
            Me.columnBkgvouchseq = MyBase.Columns("Bkgvouchseq")
            Me.columnBkgentrydate = MyBase.Columns("Bkgentrydate")
            Me.columnBkgvoudate = MyBase.Columns("Bkgvoudate")
            Me.columnBkgacctnum = MyBase.Columns("Bkgacctnum")
            Me.columnBkgacctnumOpp = MyBase.Columns("BkgacctnumOpp")
            Me.columnBkgtext = MyBase.Columns("Bkgtext")
            Me.columnBkgamountDebit = MyBase.Columns("BkgamountDebit")
            Me.columnBkgamountCredit = MyBase.Columns("BkgamountCredit")
            Me.columnBkgvouseqvat = MyBase.Columns("Bkgvouseqvat")
            Me.columnBkgTranNr = MyBase.Columns("BkgTranNr")
            Me.columnBkgFCCode = MyBase.Columns("BkgFCCode")
            Me.columnBkgFCAmount = MyBase.Columns("BkgFCAmount")
            Me.columnBkgExchRate = MyBase.Columns("BkgExchRate")
            Me.columnBkgVATBase = MyBase.Columns("BkgVATBase")
            Me.columnBkgVATCode = MyBase.Columns("BkgVATCode")
            Me.columnBkgVATPercent = MyBase.Columns("BkgVATPercent")
            Me.columnBkgVATIncl = MyBase.Columns("BkgVATIncl")
            Me.columnBkgVATFixed = MyBase.Columns("BkgVATFixed")
            Me.columnBkgOrigin = MyBase.Columns("BkgOrigin")
            Me.columnBkgVATPaid = MyBase.Columns("BkgVATPaid")
            Me.columnBkgVATPaidDate = MyBase.Columns("BkgVATPaidDate")
            Me.columnBkgCC = MyBase.Columns("BkgCC")
            Me.columnBkgCO = MyBase.Columns("BkgCO")
            Me.columnBkgvoucher1 = MyBase.Columns("Bkgvoucher1")
            Me.columnBkgtext1 = MyBase.Columns("Bkgtext1")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnBkgVatpUsed = MyBase.Columns("BkgVatpUsed")
            Me.columnICCode = MyBase.Columns("ICCode")
            Me.columnTFlag = MyBase.Columns("TFlag")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnBkgvouchergr = New Global.System.Data.DataColumn("Bkgvouchergr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchergr)
            Me.columnBkgvoucher = New Global.System.Data.DataColumn("Bkgvoucher", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher)
            Me.columnBkgvouchseq = New Global.System.Data.DataColumn("Bkgvouchseq", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouchseq)
            Me.columnBkgentrydate = New Global.System.Data.DataColumn("Bkgentrydate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgentrydate)
            Me.columnBkgvoudate = New Global.System.Data.DataColumn("Bkgvoudate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoudate)
            Me.columnBkgacctnum = New Global.System.Data.DataColumn("Bkgacctnum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnum)
            Me.columnBkgacctnumOpp = New Global.System.Data.DataColumn("BkgacctnumOpp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgacctnumOpp)
            Me.columnBkgtext = New Global.System.Data.DataColumn("Bkgtext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext)
            Me.columnBkgamountDebit = New Global.System.Data.DataColumn("BkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountDebit)
            Me.columnBkgamountCredit = New Global.System.Data.DataColumn("BkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgamountCredit)
            Me.columnBkgvouseqvat = New Global.System.Data.DataColumn("Bkgvouseqvat", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvouseqvat)
            Me.columnBkgTranNr = New Global.System.Data.DataColumn("BkgTranNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgTranNr)
            Me.columnBkgFCCode = New Global.System.Data.DataColumn("BkgFCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCCode)
            Me.columnBkgFCAmount = New Global.System.Data.DataColumn("BkgFCAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgFCAmount)
            Me.columnBkgExchRate = New Global.System.Data.DataColumn("BkgExchRate", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgExchRate)
            Me.columnBkgVATBase = New Global.System.Data.DataColumn("BkgVATBase", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATBase)
            Me.columnBkgVATCode = New Global.System.Data.DataColumn("BkgVATCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATCode)
            Me.columnBkgVATPercent = New Global.System.Data.DataColumn("BkgVATPercent", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPercent)
            Me.columnBkgVATIncl = New Global.System.Data.DataColumn("BkgVATIncl", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATIncl)
            Me.columnBkgVATFixed = New Global.System.Data.DataColumn("BkgVATFixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATFixed)
            Me.columnBkgOrigin = New Global.System.Data.DataColumn("BkgOrigin", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgOrigin)
            Me.columnBkgVATPaid = New Global.System.Data.DataColumn("BkgVATPaid", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPaid)
            Me.columnBkgVATPaidDate = New Global.System.Data.DataColumn("BkgVATPaidDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVATPaidDate)
            Me.columnBkgCC = New Global.System.Data.DataColumn("BkgCC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCC)
            Me.columnBkgCO = New Global.System.Data.DataColumn("BkgCO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgCO)
            Me.columnBkgvoucher1 = New Global.System.Data.DataColumn("Bkgvoucher1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgvoucher1)
            Me.columnBkgtext1 = New Global.System.Data.DataColumn("Bkgtext1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgtext1)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnBkgVatpUsed = New Global.System.Data.DataColumn("BkgVatpUsed", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBkgVatpUsed)
            Me.columnICCode = New Global.System.Data.DataColumn("ICCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnICCode)
            Me.columnTFlag = New Global.System.Data.DataColumn("TFlag", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTFlag)
            Me.columnBkgvouchergr.MaxLength = 255
            Me.columnBkgacctnum.MaxLength = 255
            Me.columnBkgacctnumOpp.MaxLength = 255
            Me.columnBkgtext.MaxLength = 255
            Me.columnBkgFCCode.MaxLength = 255
            Me.columnBkgVATCode.MaxLength = 255
            Me.columnBkgCC.MaxLength = 255
            Me.columnBkgCO.MaxLength = 255
            Me.columnBkgvoucher1.MaxLength = 255
            Me.columnBkgtext1.MaxLength = 255
            Me.columnEntered_By.MaxLength = 255
            Me.columnUpdated_By.MaxLength = 255
            Me.columnICCode.MaxLength = 255
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewtblTemp26Row() As tblTemp26Row
            Return CType(Me.NewRow, tblTemp26Row)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblTemp26Row(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblTemp26Row)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblTemp26RowChangedEvent) Is Nothing) Then
                RaiseEvent tblTemp26RowChanged(Me, New tblTemp26RowChangeEvent(CType(e.Row, tblTemp26Row), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblTemp26RowChangingEvent) Is Nothing) Then
                RaiseEvent tblTemp26RowChanging(Me, New tblTemp26RowChangeEvent(CType(e.Row, tblTemp26Row), e.Action))
            End If
        End Sub

    End Class

End Class
