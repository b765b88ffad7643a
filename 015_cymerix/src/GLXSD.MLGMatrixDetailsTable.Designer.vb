Option Strict Off
Option Explicit On
Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class OPList_SupportDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnNr As Global.System.Data.DataColumn
        
        Private columnProcess_Date As Global.System.Data.DataColumn
        
        Private columnGL_Balance As Global.System.Data.DataColumn
        
        Private columnOP_Amount As Global.System.Data.DataColumn
        
        Private columnDifference As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "OPList Support"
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
        Public ReadOnly Property Process_DateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcess_Date
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GL_BalanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGL_Balance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OP_AmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOP_Amount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DifferenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDifference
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As OPList_SupportRow
            Get
                Return CType(Me.Rows(index),OPList_SupportRow)
            End Get
        End Property
        
        Public Event OPList_SupportRowChanging As OPList_SupportRowChangeEventHandler
        
        Public Event OPList_SupportRowChanged As OPList_SupportRowChangeEventHandler
        
        Public Event OPList_SupportRowDeleting As OPList_SupportRowChangeEventHandler
        
        Public Event OPList_SupportRowDeleted As OPList_SupportRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddOPList_SupportRow(ByVal row As OPList_SupportRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddOPList_SupportRow(ByVal Process_Date As Date, ByVal GL_Balance As Double, ByVal OP_Amount As Double, ByVal Difference As Double) As OPList_SupportRow
            Dim rowOPList_SupportRow As OPList_SupportRow = CType(Me.NewRow,OPList_SupportRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Process_Date, GL_Balance, OP_Amount, Difference}
            rowOPList_SupportRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowOPList_SupportRow)
            Return rowOPList_SupportRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OPList_SupportDataTable = CType(MyBase.Clone,OPList_SupportDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OPList_SupportDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnNr = MyBase.Columns("Nr")
            Me.columnProcess_Date = MyBase.Columns("Process Date")
            Me.columnGL_Balance = MyBase.Columns("GL Balance")
            Me.columnOP_Amount = MyBase.Columns("OP Amount")
            Me.columnDifference = MyBase.Columns("Difference")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNr = New Global.System.Data.DataColumn("Nr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNr)
            Me.columnProcess_Date = New Global.System.Data.DataColumn("Process Date", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcess_Date)
            Me.columnGL_Balance = New Global.System.Data.DataColumn("GL Balance", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGL_Balance)
            Me.columnOP_Amount = New Global.System.Data.DataColumn("OP Amount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOP_Amount)
            Me.columnDifference = New Global.System.Data.DataColumn("Difference", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDifference)
            Me.columnNr.AutoIncrement = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewOPList_SupportRow() As OPList_SupportRow
            Return CType(Me.NewRow,OPList_SupportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OPList_SupportRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OPList_SupportRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.OPList_SupportRowChangedEvent) Is Nothing) Then
                RaiseEvent OPList_SupportRowChanged(Me, New OPList_SupportRowChangeEvent(CType(e.Row,OPList_SupportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.OPList_SupportRowChangingEvent) Is Nothing) Then
                RaiseEvent OPList_SupportRowChanging(Me, New OPList_SupportRowChangeEvent(CType(e.Row,OPList_SupportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.OPList_SupportRowDeletedEvent) Is Nothing) Then
                RaiseEvent OPList_SupportRowDeleted(Me, New OPList_SupportRowChangeEvent(CType(e.Row,OPList_SupportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.OPList_SupportRowDeletingEvent) Is Nothing) Then
                RaiseEvent OPList_SupportRowDeleting(Me, New OPList_SupportRowChangeEvent(CType(e.Row,OPList_SupportRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveOPList_SupportRow(ByVal row As OPList_SupportRow)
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
            attribute2.FixedValue = "OPList_SupportDataTable"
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
    Partial Public Class MLGMatrixDetailsDataTable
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
        
        Private columnPreCC1 As Global.System.Data.DataColumn
        
        Private columnPreCC2 As Global.System.Data.DataColumn
        
        Private columnPreCC3 As Global.System.Data.DataColumn
        
        Private columnPreCC4 As Global.System.Data.DataColumn
        
        Private columnPreCC5 As Global.System.Data.DataColumn
        
        Private columnCCCOAccounts As Global.System.Data.DataColumn
        
        Private columnCCCODescription As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrixDetails"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PreCC1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreCC1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PreCC2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreCC2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PreCC3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreCC3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PreCC4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreCC4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PreCC5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreCC5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCCOAccountsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCCOAccounts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CCCODescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCCODescription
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixDetailsRow
            Get
                Return CType(Me.Rows(index),MLGMatrixDetailsRow)
            End Get
        End Property
        
        Public Event MLGMatrixDetailsRowChanging As MLGMatrixDetailsRowChangeEventHandler
        
        Public Event MLGMatrixDetailsRowChanged As MLGMatrixDetailsRowChangeEventHandler
        
        Public Event MLGMatrixDetailsRowDeleting As MLGMatrixDetailsRowChangeEventHandler
        
        Public Event MLGMatrixDetailsRowDeleted As MLGMatrixDetailsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrixDetailsRow(ByVal row As MLGMatrixDetailsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrixDetailsRow(ByVal CCCode As String, ByVal PercentAmount1 As Double, ByVal PercentAmount2 As Double, ByVal PercentAmount3 As Double, ByVal PercentAmount4 As Double, ByVal PercentAmount5 As Double, ByVal PercentAmount6 As Double, ByVal PercentAmount7 As Double, ByVal PercentAmount8 As Double, ByVal PercentAmount9 As Double, ByVal PercentAmount10 As Double, ByVal PercentAmount11 As Double, ByVal PercentAmount12 As Double, ByVal PreCC1 As Double, ByVal PreCC2 As Double, ByVal PreCC3 As Double, ByVal PreCC4 As Double, ByVal PreCC5 As Double, ByVal CCCOAccounts As String, ByVal CCCODescription As String) As MLGMatrixDetailsRow
            Dim rowMLGMatrixDetailsRow As MLGMatrixDetailsRow = CType(Me.NewRow,MLGMatrixDetailsRow)
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, PercentAmount11, PercentAmount12, PreCC1, PreCC2, PreCC3, PreCC4, PreCC5, CCCOAccounts, CCCODescription}
            rowMLGMatrixDetailsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixDetailsRow)
            Return rowMLGMatrixDetailsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixDetailsDataTable = CType(MyBase.Clone,MLGMatrixDetailsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixDetailsDataTable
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
            Me.columnPreCC1 = MyBase.Columns("PreCC1")
            Me.columnPreCC2 = MyBase.Columns("PreCC2")
            Me.columnPreCC3 = MyBase.Columns("PreCC3")
            Me.columnPreCC4 = MyBase.Columns("PreCC4")
            Me.columnPreCC5 = MyBase.Columns("PreCC5")
            Me.columnCCCOAccounts = MyBase.Columns("CCCOAccounts")
            Me.columnCCCODescription = MyBase.Columns("CCCODescription")
        End Sub
        
    End Class
    
End Class
