Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblTemp13DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBudgetAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBudgetAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfFCAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfFCAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfPrevPrevamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfPrevPrevamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfPrevPrevamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfPrevPrevamountDebit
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblTemp13Row
            Get
                Return CType(Me.Rows(index),tblTemp13Row)
            End Get
        End Property
        
        Public Event tblTemp13RowChanging As tblTemp13RowChangeEventHandler
        
        Public Event tblTemp13RowChanged As tblTemp13RowChangeEventHandler
        
        Public Event tblTemp13RowDeleting As tblTemp13RowChangeEventHandler
        
        Public Event tblTemp13RowDeleted As tblTemp13RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblTemp13Row(ByVal row As tblTemp13Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblTemp13Row( _
                    ByVal SumOfPrevamountCredit As Double,  _
                    ByVal SumOfPrevamountDebit As Double,  _
                    ByVal Chanum As String,  _
                    ByVal SumOfBkgamountDebit As Double,  _
                    ByVal SumOfBkgamountCredit As Double,  _
                    ByVal Chatext As String,  _
                    ByVal Chatype As String,  _
                    ByVal SumOfBudgetAmount As Double,  _
                    ByVal SumOfFCAmount As Double,  _
                    ByVal SumOfPrevPrevamountCredit As Double,  _
                    ByVal SumOfPrevPrevamountDebit As Double) As tblTemp13Row
            Dim rowtblTemp13Row As tblTemp13Row = CType(Me.NewRow,tblTemp13Row)
            Dim columnValuesArray() As Object = New Object() {SumOfPrevamountCredit, SumOfPrevamountDebit, Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, Chatype, SumOfBudgetAmount, SumOfFCAmount, SumOfPrevPrevamountCredit, SumOfPrevPrevamountDebit}
            rowtblTemp13Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblTemp13Row)
            Return rowtblTemp13Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblTemp13DataTable = CType(MyBase.Clone,tblTemp13DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblTemp13DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnSumOfPrevamountCredit = MyBase.Columns("SumOfPrevamountCredit")
            Me.columnSumOfPrevamountDebit = MyBase.Columns("SumOfPrevamountDebit")
            Me.columnChanum = MyBase.Columns("Chanum")
            Me.columnSumOfBkgamountDebit = MyBase.Columns("SumOfBkgamountDebit")
            Me.columnSumOfBkgamountCredit = MyBase.Columns("SumOfBkgamountCredit")
            Me.columnChatext = MyBase.Columns("Chatext")
            Me.columnChatype = MyBase.Columns("Chatype")
            Me.columnSumOfBudgetAmount = MyBase.Columns("SumOfBudgetAmount")
            Me.columnSumOfFCAmount = MyBase.Columns("SumOfFCAmount")
            Me.columnSumOfPrevPrevamountCredit = MyBase.Columns("SumOfPrevPrevamountCredit")
            Me.columnSumOfPrevPrevamountDebit = MyBase.Columns("SumOfPrevPrevamountDebit")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnSumOfPrevamountCredit = New Global.System.Data.DataColumn("SumOfPrevamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfPrevamountCredit)
            Me.columnSumOfPrevamountDebit = New Global.System.Data.DataColumn("SumOfPrevamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfPrevamountDebit)
            Me.columnChanum = New Global.System.Data.DataColumn("Chanum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChanum)
            Me.columnSumOfBkgamountDebit = New Global.System.Data.DataColumn("SumOfBkgamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfBkgamountDebit)
            Me.columnSumOfBkgamountCredit = New Global.System.Data.DataColumn("SumOfBkgamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfBkgamountCredit)
            Me.columnChatext = New Global.System.Data.DataColumn("Chatext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChatext)
            Me.columnChatype = New Global.System.Data.DataColumn("Chatype", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChatype)
            Me.columnSumOfBudgetAmount = New Global.System.Data.DataColumn("SumOfBudgetAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfBudgetAmount)
            Me.columnSumOfFCAmount = New Global.System.Data.DataColumn("SumOfFCAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfFCAmount)
            Me.columnSumOfPrevPrevamountCredit = New Global.System.Data.DataColumn("SumOfPrevPrevamountCredit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfPrevPrevamountCredit)
            Me.columnSumOfPrevPrevamountDebit = New Global.System.Data.DataColumn("SumOfPrevPrevamountDebit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSumOfPrevPrevamountDebit)
            Me.columnChanum.MaxLength = 10
            Me.columnChatext.MaxLength = 30
            Me.columnChatype.MaxLength = 1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblTemp13Row() As tblTemp13Row
            Return CType(Me.NewRow,tblTemp13Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblTemp13Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblTemp13Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblTemp13RowChangedEvent) Is Nothing) Then
                RaiseEvent tblTemp13RowChanged(Me, New tblTemp13RowChangeEvent(CType(e.Row,tblTemp13Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblTemp13RowChangingEvent) Is Nothing) Then
                RaiseEvent tblTemp13RowChanging(Me, New tblTemp13RowChangeEvent(CType(e.Row,tblTemp13Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblTemp13RowDeletedEvent) Is Nothing) Then
                RaiseEvent tblTemp13RowDeleted(Me, New tblTemp13RowChangeEvent(CType(e.Row,tblTemp13Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblTemp13RowDeletingEvent) Is Nothing) Then
                RaiseEvent tblTemp13RowDeleting(Me, New tblTemp13RowChangeEvent(CType(e.Row,tblTemp13Row), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblTemp13Row(ByVal row As tblTemp13Row)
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
            attribute2.FixedValue = "tblTemp13DataTable"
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
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MLB001DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnCpyAdvAccount As Global.System.Data.DataColumn
        
        Private columnCpyBCNr As Global.System.Data.DataColumn
        
        Private columnCpyBESR As Global.System.Data.DataColumn
        
        Private columnCpycomm10 As Global.System.Data.DataColumn
        
        Private columnCpycomm5 As Global.System.Data.DataColumn
        
        Private columnCpycomm6 As Global.System.Data.DataColumn
        
        Private columnCpycomm7 As Global.System.Data.DataColumn
        
        Private columnCpycomm8 As Global.System.Data.DataColumn
        
        Private columnCpycomm9 As Global.System.Data.DataColumn
        
        Private columnCpyDiscAccount As Global.System.Data.DataColumn
        
        Private columnCpyDTAid As Global.System.Data.DataColumn
        
        Private columnCpyEnableDTA As Global.System.Data.DataColumn
        
        Private columnCpyEnableESR As Global.System.Data.DataColumn
        
        Private columnCpyESRAccount As Global.System.Data.DataColumn
        
        Private columnCpyESRP As Global.System.Data.DataColumn
        
        Private columnCpyTNNr As Global.System.Data.DataColumn
        
        Private columnCpyTolAmount As Global.System.Data.DataColumn
        
        Private columnCpyTolDays As Global.System.Data.DataColumn
        
        Private columnCpyVATOnPayment As Global.System.Data.DataColumn
        
        Private columnCpyVESRNr As Global.System.Data.DataColumn
        
        Private columnCpynum As Global.System.Data.DataColumn
        
        Private columnCpyshon As Global.System.Data.DataColumn
        
        Private columnCpyname As Global.System.Data.DataColumn
        
        Private columnCpyaddr1 As Global.System.Data.DataColumn
        
        Private columnCpyaddr2 As Global.System.Data.DataColumn
        
        Private columnCpyaddr3 As Global.System.Data.DataColumn
        
        Private columnCpyaddr4 As Global.System.Data.DataColumn
        
        Private columnCpycount As Global.System.Data.DataColumn
        
        Private columnCpyzipc As Global.System.Data.DataColumn
        
        Private columnCpyplace As Global.System.Data.DataColumn
        
        Private columnCpyphone As Global.System.Data.DataColumn
        
        Private columnCpyfax As Global.System.Data.DataColumn
        
        Private columnCpytelex As Global.System.Data.DataColumn
        
        Private columnCpycellu As Global.System.Data.DataColumn
        
        Private columnCpypager As Global.System.Data.DataColumn
        
        Private columnCpypaswr As Global.System.Data.DataColumn
        
        Private columnCpymdb As Global.System.Data.DataColumn
        
        Private columnCpycomm1 As Global.System.Data.DataColumn
        
        Private columnCpycomm2 As Global.System.Data.DataColumn
        
        Private columnCpycomm3 As Global.System.Data.DataColumn
        
        Private columnCpycomm4 As Global.System.Data.DataColumn
        
        Private columnCpyvatrefund As Global.System.Data.DataColumn
        
        Private columnCpycurr As Global.System.Data.DataColumn
        
        Private columnCpyround As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        Private columnCpyvesr5digit As Global.System.Data.DataColumn
        
        Private columnCpybirreg As Global.System.Data.DataColumn
        
        Private columnCpyUseExchMLF010 As Global.System.Data.DataColumn
        
        Private columnCpyTrusteeExprtDone As Global.System.Data.DataColumn
        
        Private columnCpyBankBC As Global.System.Data.DataColumn
        
        Private columnCpyDBPassword As Global.System.Data.DataColumn
        
        Private columnCpyvatnum As Global.System.Data.DataColumn
        
        Private columnCpyEmail As Global.System.Data.DataColumn
        
        Private columnHDMF As Global.System.Data.DataColumn
        
        Private columnPHIC As Global.System.Data.DataColumn
        
        Private columnSSS As Global.System.Data.DataColumn
        
        Private columnTIN As Global.System.Data.DataColumn
        
        Private columnAmendedReturn As Global.System.Data.DataColumn
        
        Private columnTaxWithHeld As Global.System.Data.DataColumn
        
        Private columnWithHoldingAgent As Global.System.Data.DataColumn
        
        Private columnTaxTreaty As Global.System.Data.DataColumn
        
        Private columnLineBusiness As Global.System.Data.DataColumn
        
        Private columnRDOCode As Global.System.Data.DataColumn
        
        Private columnTaxTreatyYes As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLB001"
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
        Public ReadOnly Property CpyAdvAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyAdvAccount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyBCNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyBCNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyBESRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyBESR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyDiscAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyDiscAccount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyDTAidColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyDTAid
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyEnableDTAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyEnableDTA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyEnableESRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyEnableESR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyESRAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyESRAccount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyESRPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyESRP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyTNNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyTNNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyTolAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyTolAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyTolDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyTolDays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyVATOnPaymentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyVATOnPayment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyVESRNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyVESRNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpynumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpynum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyshonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyshon
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpynameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpyaddr1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyaddr1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpyaddr2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyaddr2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpyaddr3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyaddr3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpyaddr4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyaddr4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpycountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyzipcColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyzipc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyplaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyplace
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyphoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyphone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyfaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyfax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpytelexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpytelex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpycelluColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycellu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpypagerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpypager
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpypaswrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpypaswr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpymdbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpymdb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cpycomm4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycomm4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyvatrefundColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyvatrefund
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpycurrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpycurr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyroundColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyround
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
        Public ReadOnly Property Cpyvesr5digitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyvesr5digit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpybirregColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpybirreg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyUseExchMLF010Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyUseExchMLF010
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyTrusteeExprtDoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyTrusteeExprtDone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpyBankBCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCpyBankBC
            End Get
        End Property
        
    End Class
    
End Class
