Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLG001DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event MLG001RowDeleted As MLG001RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLG001Row(ByVal row As MLG001Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLG001Row( _
                    ByVal Chanum As String,  _
                    ByVal Chatext As String,  _
                    ByVal ChaType As String,  _
                    ByVal Chadeprp As Double,  _
                    ByVal Chanumdep As String,  _
                    ByVal Chalock As Boolean,  _
                    ByVal Chacomm1 As String,  _
                    ByVal Chacomm2 As String,  _
                    ByVal Date_Entered As Date,  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Date,  _
                    ByVal Updated_By As String,  _
                    ByVal ChaAllowFC As Boolean,  _
                    ByVal ChaFCCode As String,  _
                    ByVal ChaDefaultGrp As String,  _
                    ByVal ChaSettAcct As String,  _
                    ByVal Chavatcat As String,  _
                    ByVal Category As Short,  _
                    ByVal Cost_Center As String,  _
                    ByVal CC_Needed As Boolean,  _
                    ByVal CC_Fixed As Boolean,  _
                    ByVal CC_Not_Allowed As Boolean,  _
                    ByVal Cost_Object As String,  _
                    ByVal CO_Needed As Boolean,  _
                    ByVal CO_Fixed As Boolean,  _
                    ByVal CO_Not_Allowed As Boolean,  _
                    ByVal Skip_Flag As Boolean,  _
                    ByVal Chagroup As String,  _
                    ByVal Transcient As Boolean,  _
                    ByVal LockedUntil As Date,  _
                    ByVal Bruttogewinn As Boolean) As MLG001Row
            Dim rowMLG001Row As MLG001Row = CType(Me.NewRow,MLG001Row)
            Dim columnValuesArray() As Object = New Object() {Chanum, Chatext, ChaType, Chadeprp, Chanumdep, Chalock, Chacomm1, Chacomm2, Date_Entered, Entered_By, Date_Updated, Updated_By, ChaAllowFC, ChaFCCode, ChaDefaultGrp, ChaSettAcct, Chavatcat, Category, Cost_Center, CC_Needed, CC_Fixed, CC_Not_Allowed, Cost_Object, CO_Needed, CO_Fixed, CO_Not_Allowed, Skip_Flag, Chagroup, Transcient, LockedUntil, Bruttogewinn}
            rowMLG001Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLG001Row)
            Return rowMLG001Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByChanum(ByVal Chanum As String) As MLG001Row
            Return CType(Me.Rows.Find(New Object() {Chanum}),MLG001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLG001DataTable = CType(MyBase.Clone,MLG001DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLG001DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnChanum = MyBase.Columns("Chanum")
            Me.columnChatext = MyBase.Columns("Chatext")
            Me.columnChaType = MyBase.Columns("ChaType")
            Me.columnChadeprp = MyBase.Columns("Chadeprp")
            Me.columnChanumdep = MyBase.Columns("Chanumdep")
            Me.columnChalock = MyBase.Columns("Chalock")
            Me.columnChacomm1 = MyBase.Columns("Chacomm1")
            Me.columnChacomm2 = MyBase.Columns("Chacomm2")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnChaAllowFC = MyBase.Columns("ChaAllowFC")
            Me.columnChaFCCode = MyBase.Columns("ChaFCCode")
            Me.columnChaDefaultGrp = MyBase.Columns("ChaDefaultGrp")
            Me.columnChaSettAcct = MyBase.Columns("ChaSettAcct")
            Me.columnChavatcat = MyBase.Columns("Chavatcat")
            Me.columnCategory = MyBase.Columns("Category")
            Me.columnCost_Center = MyBase.Columns("Cost Center")
            Me.columnCC_Needed = MyBase.Columns("CC Needed")
            Me.columnCC_Fixed = MyBase.Columns("CC Fixed")
            Me.columnCC_Not_Allowed = MyBase.Columns("CC Not Allowed")
            Me.columnCost_Object = MyBase.Columns("Cost Object")
            Me.columnCO_Needed = MyBase.Columns("CO Needed")
            Me.columnCO_Fixed = MyBase.Columns("CO Fixed")
            Me.columnCO_Not_Allowed = MyBase.Columns("CO Not Allowed")
            Me.columnSkip_Flag = MyBase.Columns("Skip Flag")
            Me.columnChagroup = MyBase.Columns("Chagroup")
            Me.columnTranscient = MyBase.Columns("Transcient")
            Me.columnLockedUntil = MyBase.Columns("LockedUntil")
            Me.columnBruttogewinn = MyBase.Columns("Bruttogewinn")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnChanum = New Global.System.Data.DataColumn("Chanum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChanum)
            Me.columnChatext = New Global.System.Data.DataColumn("Chatext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChatext)
            Me.columnChaType = New Global.System.Data.DataColumn("ChaType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChaType)
            Me.columnChadeprp = New Global.System.Data.DataColumn("Chadeprp", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChadeprp)
            Me.columnChanumdep = New Global.System.Data.DataColumn("Chanumdep", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChanumdep)
            Me.columnChalock = New Global.System.Data.DataColumn("Chalock", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChalock)
            Me.columnChacomm1 = New Global.System.Data.DataColumn("Chacomm1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChacomm1)
            Me.columnChacomm2 = New Global.System.Data.DataColumn("Chacomm2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChacomm2)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnChaAllowFC = New Global.System.Data.DataColumn("ChaAllowFC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChaAllowFC)
            Me.columnChaFCCode = New Global.System.Data.DataColumn("ChaFCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChaFCCode)
            Me.columnChaDefaultGrp = New Global.System.Data.DataColumn("ChaDefaultGrp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChaDefaultGrp)
            Me.columnChaSettAcct = New Global.System.Data.DataColumn("ChaSettAcct", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChaSettAcct)
            Me.columnChavatcat = New Global.System.Data.DataColumn("Chavatcat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChavatcat)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategory)
            Me.columnCost_Center = New Global.System.Data.DataColumn("Cost Center", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCost_Center)
            Me.columnCC_Needed = New Global.System.Data.DataColumn("CC Needed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Needed)
            Me.columnCC_Fixed = New Global.System.Data.DataColumn("CC Fixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Fixed)
            Me.columnCC_Not_Allowed = New Global.System.Data.DataColumn("CC Not Allowed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_Not_Allowed)
            Me.columnCost_Object = New Global.System.Data.DataColumn("Cost Object", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCost_Object)
            Me.columnCO_Needed = New Global.System.Data.DataColumn("CO Needed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Needed)
            Me.columnCO_Fixed = New Global.System.Data.DataColumn("CO Fixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Fixed)
            Me.columnCO_Not_Allowed = New Global.System.Data.DataColumn("CO Not Allowed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCO_Not_Allowed)
            Me.columnSkip_Flag = New Global.System.Data.DataColumn("Skip Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSkip_Flag)
            Me.columnChagroup = New Global.System.Data.DataColumn("Chagroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChagroup)
            Me.columnTranscient = New Global.System.Data.DataColumn("Transcient", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTranscient)
            Me.columnLockedUntil = New Global.System.Data.DataColumn("LockedUntil", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLockedUntil)
            Me.columnBruttogewinn = New Global.System.Data.DataColumn("Bruttogewinn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBruttogewinn)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnChanum}, true))
            Me.columnChanum.AllowDBNull = false
            Me.columnChanum.Unique = true
            Me.columnChanum.MaxLength = 10
            Me.columnChatext.MaxLength = 30
            Me.columnChaType.MaxLength = 1
            Me.columnChanumdep.MaxLength = 10
            Me.columnChacomm1.MaxLength = 30
            Me.columnChacomm2.MaxLength = 30
            Me.columnEntered_By.MaxLength = 10
            Me.columnUpdated_By.MaxLength = 10
            Me.columnChaFCCode.MaxLength = 3
            Me.columnChaDefaultGrp.MaxLength = 3
            Me.columnChaSettAcct.MaxLength = 10
            Me.columnChavatcat.MaxLength = 4
            Me.columnCost_Center.MaxLength = 10
            Me.columnCost_Object.MaxLength = 10
            Me.columnChagroup.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLG001Row() As MLG001Row
            Return CType(Me.NewRow,MLG001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLG001Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLG001Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLG001RowChanged(Me, New MLG001RowChangeEvent(CType(e.Row,MLG001Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLG001RowChanging(Me, New MLG001RowChangeEvent(CType(e.Row,MLG001Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLG001RowDeleted(Me, New MLG001RowChangeEvent(CType(e.Row,MLG001Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLG001RowDeleting(Me, New MLG001RowChangeEvent(CType(e.Row,MLG001Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLG001Row(ByVal row As MLG001Row)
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
            attribute2.FixedValue = "MLG001DataTable"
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
    Partial Public Class MLGTreeDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnChanum As Global.System.Data.DataColumn
        
        Private columnClass As Global.System.Data.DataColumn
        
        Private columnClass_Text As Global.System.Data.DataColumn
        
        Private columnGroup As Global.System.Data.DataColumn
        
        Private columnGroup_Text As Global.System.Data.DataColumn
        
        Private columnSubgroup As Global.System.Data.DataColumn
        
        Private columnSubgroup_Text As Global.System.Data.DataColumn
        
        Private columnChCtype As Global.System.Data.DataColumn
        
        Private columnChGtype As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGTree"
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
        Public ReadOnly Property ChanumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChanum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClass
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Class_TextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClass_Text
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Group_TextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroup_Text
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SubgroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubgroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Subgroup_TextColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubgroup_Text
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChCtypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChCtype
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChGtypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChGtype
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGTreeRow
            Get
                Return CType(Me.Rows(index),MLGTreeRow)
            End Get
        End Property
        
        Public Event MLGTreeRowChanging As MLGTreeRowChangeEventHandler
        
        Public Event MLGTreeRowChanged As MLGTreeRowChangeEventHandler
        
        Public Event MLGTreeRowDeleting As MLGTreeRowChangeEventHandler
        
        Public Event MLGTreeRowDeleted As MLGTreeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGTreeRow(ByVal row As MLGTreeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGTreeRow(ByVal Chanum As String, ByVal _Class As String, ByVal Class_Text As String, ByVal Group As String, ByVal Group_Text As String, ByVal Subgroup As String, ByVal Subgroup_Text As String, ByVal ChCtype As String, ByVal ChGtype As String, ByVal Date_Entered As Date, ByVal Entered_By As String, ByVal Date_Updated As Date, ByVal Updated_By As String) As MLGTreeRow
            Dim rowMLGTreeRow As MLGTreeRow = CType(Me.NewRow,MLGTreeRow)
            Dim columnValuesArray() As Object = New Object() {Chanum, _Class, Class_Text, Group, Group_Text, Subgroup, Subgroup_Text, ChCtype, ChGtype, Date_Entered, Entered_By, Date_Updated, Updated_By}
            rowMLGTreeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGTreeRow)
            Return rowMLGTreeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByChanum(ByVal Chanum As String) As MLGTreeRow
            Return CType(Me.Rows.Find(New Object() {Chanum}),MLGTreeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGTreeDataTable = CType(MyBase.Clone,MLGTreeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGTreeDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnChanum = MyBase.Columns("Chanum")
            Me.columnClass = MyBase.Columns("Class")
            Me.columnClass_Text = MyBase.Columns("Class Text")
            Me.columnGroup = MyBase.Columns("Group")
            Me.columnGroup_Text = MyBase.Columns("Group Text")
            Me.columnSubgroup = MyBase.Columns("Subgroup")
            Me.columnSubgroup_Text = MyBase.Columns("Subgroup Text")
            Me.columnChCtype = MyBase.Columns("ChCtype")
            Me.columnChGtype = MyBase.Columns("ChGtype")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
        End Sub
        
    End Class
    
End Class
