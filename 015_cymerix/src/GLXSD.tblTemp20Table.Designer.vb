Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblTemp7DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBkgamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBkgamountDebit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBkgamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBkgamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChatextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChatext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChatypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChatype
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBudgetAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBudgetAmount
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As tblTemp7Row
            Get
                Return CType(Me.Rows(index),tblTemp7Row)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblTemp7Row(ByVal row As tblTemp7Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblTemp7Row( _
                    ByVal SumOfPrevamountCredit As Double,  _
                    ByVal SumOfPrevamountDebit As Double,  _
                    ByVal Chanum As String,  _
                    ByVal SumOfBkgamountDebit As Double,  _
                    ByVal SumOfBkgamountCredit As Double,  _
                    ByVal Chatext As String,  _
                    ByVal Chatype As String,  _
                    ByVal SumOfBudgetAmount As Double) As tblTemp7Row
            Dim rowtblTemp7Row As tblTemp7Row = CType(Me.NewRow,tblTemp7Row)
            Dim columnValuesArray() As Object = New Object() {SumOfPrevamountCredit, SumOfPrevamountDebit, Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, Chatype, SumOfBudgetAmount}
            rowtblTemp7Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblTemp7Row)
            Return rowtblTemp7Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblTemp7DataTable = CType(MyBase.Clone,tblTemp7DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblTemp7DataTable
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
            Me.columnChanum.MaxLength = 10
            Me.columnChatext.MaxLength = 30
            Me.columnChatype.MaxLength = 1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblTemp7Row() As tblTemp7Row
            Return CType(Me.NewRow,tblTemp7Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblTemp7Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblTemp7Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblTemp7RowChanged(Me, New tblTemp7RowChangeEvent(CType(e.Row,tblTemp7Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblTemp7RowChanging(Me, New tblTemp7RowChangeEvent(CType(e.Row,tblTemp7Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblTemp7RowDeleted(Me, New tblTemp7RowChangeEvent(CType(e.Row,tblTemp7Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblTemp7RowDeleting(Me, New tblTemp7RowChangeEvent(CType(e.Row,tblTemp7Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblTemp7Row(ByVal row As tblTemp7Row)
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
            attribute2.FixedValue = "tblTemp7DataTable"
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
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblTemp20DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnSumOfPrevamountCredit As Global.System.Data.DataColumn
        
        Private columnSumOfPrevamountDebit As Global.System.Data.DataColumn
        
        Private columnChanum As Global.System.Data.DataColumn
        
        Private columnSumOfBkgamountDebit As Global.System.Data.DataColumn
        
        Private columnSumOfBkgamountCredit As Global.System.Data.DataColumn
        
        Private columnChatext As Global.System.Data.DataColumn
        
        Private columnChatype As Global.System.Data.DataColumn
        
        Private columnSumOfBudgetAmount As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblTemp20"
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
        Public ReadOnly Property SumOfPrevamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfPrevamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfPrevamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfPrevamountDebit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChanumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChanum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBkgamountDebitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBkgamountDebit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBkgamountCreditColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBkgamountCredit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChatextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChatext
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChatypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChatype
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SumOfBudgetAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSumOfBudgetAmount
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As tblTemp20Row
            Get
                Return CType(Me.Rows(index),tblTemp20Row)
            End Get
        End Property
        
        Public Event tblTemp20RowChanging As tblTemp20RowChangeEventHandler
        
        Public Event tblTemp20RowChanged As tblTemp20RowChangeEventHandler
        
        Public Event tblTemp20RowDeleting As tblTemp20RowChangeEventHandler
        
        Public Event tblTemp20RowDeleted As tblTemp20RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblTemp20Row(ByVal row As tblTemp20Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblTemp20Row( _
                    ByVal SumOfPrevamountCredit As Double,  _
                    ByVal SumOfPrevamountDebit As Double,  _
                    ByVal Chanum As String,  _
                    ByVal SumOfBkgamountDebit As Double,  _
                    ByVal SumOfBkgamountCredit As Double,  _
                    ByVal Chatext As String,  _
                    ByVal Chatype As String,  _
                    ByVal SumOfBudgetAmount As Double) As tblTemp20Row
            Dim rowtblTemp20Row As tblTemp20Row = CType(Me.NewRow,tblTemp20Row)
            Dim columnValuesArray() As Object = New Object() {SumOfPrevamountCredit, SumOfPrevamountDebit, Chanum, SumOfBkgamountDebit, SumOfBkgamountCredit, Chatext, Chatype, SumOfBudgetAmount}
            rowtblTemp20Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblTemp20Row)
            Return rowtblTemp20Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblTemp20DataTable = CType(MyBase.Clone,tblTemp20DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblTemp20DataTable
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
            Me.columnChanum.MaxLength = 10
            Me.columnChatext.MaxLength = 30
            Me.columnChatype.MaxLength = 1
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblTemp20Row() As tblTemp20Row
            Return CType(Me.NewRow,tblTemp20Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblTemp20Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblTemp20Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblTemp20RowChanged(Me, New tblTemp20RowChangeEvent(CType(e.Row,tblTemp20Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblTemp20RowChanging(Me, New tblTemp20RowChangeEvent(CType(e.Row,tblTemp20Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblTemp20RowDeleted(Me, New tblTemp20RowChangeEvent(CType(e.Row,tblTemp20Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblTemp20RowDeleting(Me, New tblTemp20RowChangeEvent(CType(e.Row,tblTemp20Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblTemp20Row(ByVal row As tblTemp20Row)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
