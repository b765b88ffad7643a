Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_AccountsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNr = New Global.System.Data.DataColumn("Nr", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNr)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(System.Int16), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategory)
            Me.columnKind = New Global.System.Data.DataColumn("Kind", GetType(System.Int16), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKind)
            Me.columnClass = New Global.System.Data.DataColumn("Class", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ClassColumn")
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnClass")
            Me.columnClass.ExtendedProperties.Add("Generator_UserColumnName", "Class")
            MyBase.Columns.Add(Me.columnClass)
            Me.columnGroup = New Global.System.Data.DataColumn("Group", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroup)
            Me.columnSubgroup = New Global.System.Data.DataColumn("Subgroup", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubgroup)
            Me.columnVat_Group_Flag = New Global.System.Data.DataColumn("Vat Group Flag", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVat_Group_Flag)
            Me.columnDepr_Group_Flag = New Global.System.Data.DataColumn("Depr Group Flag", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr_Group_Flag)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(System.Int16), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnLocked = New Global.System.Data.DataColumn("Locked", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocked)
            Me.columnDepr_Account = New Global.System.Data.DataColumn("Depr Account", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr_Account)
            Me.columnDepr = New Global.System.Data.DataColumn("Depr", GetType(System.Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr)
            Me.columnComment_1 = New Global.System.Data.DataColumn("Comment 1", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment_1)
            Me.columnComment_2 = New Global.System.Data.DataColumn("Comment 2", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment_2)
            Me.columnAllow_FC = New Global.System.Data.DataColumn("Allow FC", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllow_FC)
            Me.columnFC_Code = New Global.System.Data.DataColumn("FC Code", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFC_Code)
            Me.columnDefault_Group = New Global.System.Data.DataColumn("Default Group", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefault_Group)
            Me.columnSett_Account = New Global.System.Data.DataColumn("Sett Account", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSett_Account)
            Me.columnCost_Center = New Global.System.Data.DataColumn("Cost Center", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCost_Center)
            Me.columnCC_Needed = New Global.System.Data.DataColumn("CC Needed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Needed)
            Me.columnCC_Fixed = New Global.System.Data.DataColumn("CC Fixed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Fixed)
            Me.columnCC_Not_Allowed = New Global.System.Data.DataColumn("CC Not Allowed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Not_Allowed)
            Me.columnCost_Object = New Global.System.Data.DataColumn("Cost Object", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCost_Object)
            Me.columnCO_Needed = New Global.System.Data.DataColumn("CO Needed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Needed)
            Me.columnCO_Fixed = New Global.System.Data.DataColumn("CO Fixed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Fixed)
            Me.columnCO_Not_Allowed = New Global.System.Data.DataColumn("CO Not Allowed", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Not_Allowed)
            Me.columnSkip_Flag = New Global.System.Data.DataColumn("Skip Flag", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSkip_Flag)
            Me.columnProductive = New Global.System.Data.DataColumn("Productive", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductive)
            Me.columnBAB_Code = New Global.System.Data.DataColumn("BAB Code", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBAB_Code)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnpreCC = New Global.System.Data.DataColumn("preCC", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpreCC)
            Me.columnVatcat = New Global.System.Data.DataColumn("Vatcat", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatcat)
            Me.columnTranscient = New Global.System.Data.DataColumn("Transcient", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTranscient)
            Me.columnLockedUntil = New Global.System.Data.DataColumn("LockedUntil", GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLockedUntil)
            Me.columnReportDesc = New Global.System.Data.DataColumn("ReportDesc", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportDesc)
            Me.columnLinkKA = New Global.System.Data.DataColumn("LinkKA", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLinkKA)
            Me.columnBruttogewinn = New Global.System.Data.DataColumn("Bruttogewinn", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBruttogewinn)
            Me.columnCalcMethod = New Global.System.Data.DataColumn("CalcMethod", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCalcMethod)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnNr}, true))
            Me.columnNr.AutoIncrement = true
            Me.columnNr.AllowDBNull = false
            Me.columnNr.Unique = true
            Me.columnCode.MaxLength = 10
            Me.columnDescription.MaxLength = 30
            Me.columnClass.MaxLength = 10
            Me.columnGroup.MaxLength = 10
            Me.columnSubgroup.MaxLength = 10
            Me.columnDepr_Account.MaxLength = 10
            Me.columnComment_1.MaxLength = 100
            Me.columnComment_2.MaxLength = 100
            Me.columnFC_Code.MaxLength = 3
            Me.columnDefault_Group.MaxLength = 10
            Me.columnSett_Account.MaxLength = 10
            Me.columnCost_Center.MaxLength = 10
            Me.columnCost_Object.MaxLength = 10
            Me.columnEntered_By.MaxLength = 10
            Me.columnUpdated_By.MaxLength = 10
            Me.columnVatcat.MaxLength = 4
            Me.columnReportDesc.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewChart_of_AccountsRow() As Chart_of_AccountsRow
            Return CType(Me.NewRow,Chart_of_AccountsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Chart_of_AccountsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Chart_of_AccountsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Chart_of_AccountsRowChanged(Me, New Chart_of_AccountsRowChangeEvent(CType(e.Row,Chart_of_AccountsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Chart_of_AccountsRowChanging(Me, New Chart_of_AccountsRowChangeEvent(CType(e.Row,Chart_of_AccountsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Chart_of_AccountsRowDeleted(Me, New Chart_of_AccountsRowChangeEvent(CType(e.Row,Chart_of_AccountsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Chart_of_AccountsRowDeleting(Me, New Chart_of_AccountsRowChangeEvent(CType(e.Row,Chart_of_AccountsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveChart_of_AccountsRow(ByVal row As Chart_of_AccountsRow)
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
            attribute2.FixedValue = "Chart_of_AccountsDataTable"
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
    Partial Public Class MLGMatrixDataTable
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
            Me.TableName = "MLGMatrix"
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixRow
            Get
                Return CType(Me.Rows(index),MLGMatrixRow)
            End Get
        End Property
        
        Public Event MLGMatrixRowChanging As MLGMatrixRowChangeEventHandler
        
        Public Event MLGMatrixRowChanged As MLGMatrixRowChangeEventHandler
        
        Public Event MLGMatrixRowDeleting As MLGMatrixRowChangeEventHandler
        
        Public Event MLGMatrixRowDeleted As MLGMatrixRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrixRow(ByVal row As MLGMatrixRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrixRow(ByVal CCCode As String, ByVal PercentAmount1 As String, ByVal PercentAmount2 As String, ByVal PercentAmount3 As String, ByVal PercentAmount4 As String, ByVal PercentAmount5 As String, ByVal PercentAmount6 As String, ByVal PercentAmount7 As String, ByVal PercentAmount8 As String, ByVal PercentAmount9 As String, ByVal PercentAmount10 As String, ByVal PercentAmount11 As String, ByVal PercentAmount12 As String) As MLGMatrixRow
            Dim rowMLGMatrixRow As MLGMatrixRow = CType(Me.NewRow,MLGMatrixRow)
            Dim columnValuesArray() As Object = New Object() {CCCode, PercentAmount1, PercentAmount2, PercentAmount3, PercentAmount4, PercentAmount5, PercentAmount6, PercentAmount7, PercentAmount8, PercentAmount9, PercentAmount10, PercentAmount11, PercentAmount12}
            rowMLGMatrixRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixRow)
            Return rowMLGMatrixRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixDataTable = CType(MyBase.Clone,MLGMatrixDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixDataTable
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
            Me.columnCCCode = New Global.System.Data.DataColumn("CCCode", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCCode)
            
            Me.columnPercentAmount1 = New Global.System.Data.DataColumn("PercentAmount1", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount1)
            
            Me.columnPercentAmount2 = New Global.System.Data.DataColumn("PercentAmount2", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount2)
            
            Me.columnPercentAmount3 = New Global.System.Data.DataColumn("PercentAmount3", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount3)
            
            Me.columnPercentAmount4 = New Global.System.Data.DataColumn("PercentAmount4", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount4)
            
            Me.columnPercentAmount5 = New Global.System.Data.DataColumn("PercentAmount5", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount5)
            
            Me.columnPercentAmount6 = New Global.System.Data.DataColumn("PercentAmount6", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount6)
            
            Me.columnPercentAmount7 = New Global.System.Data.DataColumn("PercentAmount7", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount7)
            
            Me.columnPercentAmount8 = New Global.System.Data.DataColumn("PercentAmount8", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount8)
            
            Me.columnPercentAmount9 = New Global.System.Data.DataColumn("PercentAmount9", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount9)
            
            Me.columnPercentAmount10 = New Global.System.Data.DataColumn("PercentAmount10", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount10)
            
            Me.columnPercentAmount11 = New Global.System.Data.DataColumn("PercentAmount11", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount11)
            
            Me.columnPercentAmount12 = New Global.System.Data.DataColumn("PercentAmount12", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPercentAmount12)
            
            Me.columnCCCode.MaxLength = 10
            Me.columnPercentAmount1.MaxLength = 50
            Me.columnPercentAmount2.MaxLength = 50
            Me.columnPercentAmount3.MaxLength = 50
            Me.columnPercentAmount4.MaxLength = 50
            Me.columnPercentAmount5.MaxLength = 50
            Me.columnPercentAmount6.MaxLength = 50
            Me.columnPercentAmount7.MaxLength = 50
            Me.columnPercentAmount8.MaxLength = 50
            Me.columnPercentAmount9.MaxLength = 50
            Me.columnPercentAmount10.MaxLength = 50
            Me.columnPercentAmount11.MaxLength = 50
            Me.columnPercentAmount12.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrixRow() As MLGMatrixRow
            Return CType(Me.NewRow,MLGMatrixRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixRow)
        End Function
        
    End Class
    
End Class
