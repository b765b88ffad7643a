Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts4DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddChart_of_Accounts4Row(ByVal row As Chart_of_Accounts4Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddChart_of_Accounts4Row( _
                    ByVal Code As String,  _
                    ByVal Description As String,  _
                    ByVal Category As Short,  _
                    ByVal Kind As Short,  _
                    ByVal _Class As String,  _
                    ByVal Group As String,  _
                    ByVal Subgroup As String,  _
                    ByVal Vat_Group_Flag As Boolean,  _
                    ByVal Depr_Group_Flag As Boolean,  _
                    ByVal Type As Short,  _
                    ByVal VatCat As String,  _
                    ByVal Locked As Boolean,  _
                    ByVal Depr_Account As String,  _
                    ByVal Depr As Double,  _
                    ByVal Comment_1 As String,  _
                    ByVal Comment_2 As String,  _
                    ByVal Allow_FC As Boolean,  _
                    ByVal FC_Code As String,  _
                    ByVal Default_Group As String,  _
                    ByVal Sett_Account As String,  _
                    ByVal Cost_Center As String,  _
                    ByVal CC_Needed As Boolean,  _
                    ByVal CC_Fixed As Boolean,  _
                    ByVal CC_Not_Allowed As Boolean,  _
                    ByVal Cost_Object As String,  _
                    ByVal CO_Needed As Boolean,  _
                    ByVal CO_Fixed As Boolean,  _
                    ByVal CO_Not_Allowed As Boolean,  _
                    ByVal Skip_Flag As Boolean,  _
                    ByVal Productive As Boolean,  _
                    ByVal BAB_Code As Integer,  _
                    ByVal Date_Entered As Date,  _
                    ByVal Entered_By As String,  _
                    ByVal Date_Updated As Date,  _
                    ByVal Updated_By As String,  _
                    ByVal preCC As Boolean,  _
                    ByVal Transcient As Boolean,  _
                    ByVal LockedUntil As Date,  _
                    ByVal ReportDesc As String,  _
                    ByVal LinkKA As Integer,  _
                    ByVal Bruttogewinn As Boolean,  _
                    ByVal CalcMethod As Boolean) As Chart_of_Accounts4Row
            Dim rowChart_of_Accounts4Row As Chart_of_Accounts4Row = CType(Me.NewRow,Chart_of_Accounts4Row)
            Dim columnValuesArray() As Object = New Object() {Nothing, Code, Description, Category, Kind, _Class, Group, Subgroup, Vat_Group_Flag, Depr_Group_Flag, Type, VatCat, Locked, Depr_Account, Depr, Comment_1, Comment_2, Allow_FC, FC_Code, Default_Group, Sett_Account, Cost_Center, CC_Needed, CC_Fixed, CC_Not_Allowed, Cost_Object, CO_Needed, CO_Fixed, CO_Not_Allowed, Skip_Flag, Productive, BAB_Code, Date_Entered, Entered_By, Date_Updated, Updated_By, preCC, Transcient, LockedUntil, ReportDesc, LinkKA, Bruttogewinn, CalcMethod}
            rowChart_of_Accounts4Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowChart_of_Accounts4Row)
            Return rowChart_of_Accounts4Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByNr(ByVal Nr As Integer) As Chart_of_Accounts4Row
            Return CType(Me.Rows.Find(New Object() {Nr}),Chart_of_Accounts4Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Chart_of_Accounts4DataTable = CType(MyBase.Clone,Chart_of_Accounts4DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Chart_of_Accounts4DataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnNr = MyBase.Columns("Nr")
            Me.columnCode = MyBase.Columns("Code")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnCategory = MyBase.Columns("Category")
            Me.columnKind = MyBase.Columns("Kind")
            Me.columnClass = MyBase.Columns("Class")
            Me.columnGroup = MyBase.Columns("Group")
            Me.columnSubgroup = MyBase.Columns("Subgroup")
            Me.columnVat_Group_Flag = MyBase.Columns("Vat Group Flag")
            Me.columnDepr_Group_Flag = MyBase.Columns("Depr Group Flag")
            Me.columnType = MyBase.Columns("Type")
            Me.columnVatCat = MyBase.Columns("VatCat")
            Me.columnLocked = MyBase.Columns("Locked")
            Me.columnDepr_Account = MyBase.Columns("Depr Account")
            Me.columnDepr = MyBase.Columns("Depr")
            Me.columnComment_1 = MyBase.Columns("Comment 1")
            Me.columnComment_2 = MyBase.Columns("Comment 2")
            Me.columnAllow_FC = MyBase.Columns("Allow FC")
            Me.columnFC_Code = MyBase.Columns("FC Code")
            Me.columnDefault_Group = MyBase.Columns("Default Group")
            Me.columnSett_Account = MyBase.Columns("Sett Account")
            Me.columnCost_Center = MyBase.Columns("Cost Center")
            Me.columnCC_Needed = MyBase.Columns("CC Needed")
            Me.columnCC_Fixed = MyBase.Columns("CC Fixed")
            Me.columnCC_Not_Allowed = MyBase.Columns("CC Not Allowed")
            Me.columnCost_Object = MyBase.Columns("Cost Object")
            Me.columnCO_Needed = MyBase.Columns("CO Needed")
            Me.columnCO_Fixed = MyBase.Columns("CO Fixed")
            Me.columnCO_Not_Allowed = MyBase.Columns("CO Not Allowed")
            Me.columnSkip_Flag = MyBase.Columns("Skip Flag")
            Me.columnProductive = MyBase.Columns("Productive")
            Me.columnBAB_Code = MyBase.Columns("BAB Code")
            Me.columnDate_Entered = MyBase.Columns("Date Entered")
            Me.columnEntered_By = MyBase.Columns("Entered By")
            Me.columnDate_Updated = MyBase.Columns("Date Updated")
            Me.columnUpdated_By = MyBase.Columns("Updated By")
            Me.columnpreCC = MyBase.Columns("preCC")
            Me.columnTranscient = MyBase.Columns("Transcient")
            Me.columnLockedUntil = MyBase.Columns("LockedUntil")
            Me.columnReportDesc = MyBase.Columns("ReportDesc")
            Me.columnLinkKA = MyBase.Columns("LinkKA")
            Me.columnBruttogewinn = MyBase.Columns("Bruttogewinn")
            Me.columnCalcMethod = MyBase.Columns("CalcMethod")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNr = New Global.System.Data.DataColumn("Nr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNr)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategory)
            Me.columnKind = New Global.System.Data.DataColumn("Kind", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKind)
            Me.columnClass = New Global.System.Data.DataColumn("Class", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ClassColumn")
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnClass")
            Me.columnClass.ExtendedProperties.Add("Generator_UserColumnName", "Class")
            MyBase.Columns.Add(Me.columnClass)
            Me.columnGroup = New Global.System.Data.DataColumn("Group", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroup)
            Me.columnSubgroup = New Global.System.Data.DataColumn("Subgroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubgroup)
            Me.columnVat_Group_Flag = New Global.System.Data.DataColumn("Vat Group Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVat_Group_Flag)
            Me.columnDepr_Group_Flag = New Global.System.Data.DataColumn("Depr Group Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr_Group_Flag)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnVatCat = New Global.System.Data.DataColumn("VatCat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVatCat)
            Me.columnLocked = New Global.System.Data.DataColumn("Locked", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocked)
            Me.columnDepr_Account = New Global.System.Data.DataColumn("Depr Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr_Account)
            Me.columnDepr = New Global.System.Data.DataColumn("Depr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepr)
            Me.columnComment_1 = New Global.System.Data.DataColumn("Comment 1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment_1)
            Me.columnComment_2 = New Global.System.Data.DataColumn("Comment 2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment_2)
            Me.columnAllow_FC = New Global.System.Data.DataColumn("Allow FC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllow_FC)
            Me.columnFC_Code = New Global.System.Data.DataColumn("FC Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFC_Code)
            Me.columnDefault_Group = New Global.System.Data.DataColumn("Default Group", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefault_Group)
            Me.columnSett_Account = New Global.System.Data.DataColumn("Sett Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSett_Account)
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
            Me.columnProductive = New Global.System.Data.DataColumn("Productive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductive)
            Me.columnBAB_Code = New Global.System.Data.DataColumn("BAB Code", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBAB_Code)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpdated_By)
            Me.columnpreCC = New Global.System.Data.DataColumn("preCC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpreCC)
            Me.columnTranscient = New Global.System.Data.DataColumn("Transcient", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTranscient)
            Me.columnLockedUntil = New Global.System.Data.DataColumn("LockedUntil", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLockedUntil)
            Me.columnReportDesc = New Global.System.Data.DataColumn("ReportDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportDesc)
            Me.columnLinkKA = New Global.System.Data.DataColumn("LinkKA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLinkKA)
            Me.columnBruttogewinn = New Global.System.Data.DataColumn("Bruttogewinn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBruttogewinn)
            Me.columnCalcMethod = New Global.System.Data.DataColumn("CalcMethod", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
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
            Me.columnVatCat.MaxLength = 4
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
            Me.columnReportDesc.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewChart_of_Accounts4Row() As Chart_of_Accounts4Row
            Return CType(Me.NewRow,Chart_of_Accounts4Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Chart_of_Accounts4Row(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Chart_of_Accounts4Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Chart_of_Accounts4RowChanged(Me, New Chart_of_Accounts4RowChangeEvent(CType(e.Row,Chart_of_Accounts4Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Chart_of_Accounts4RowChanging(Me, New Chart_of_Accounts4RowChangeEvent(CType(e.Row,Chart_of_Accounts4Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Chart_of_Accounts4RowDeleted(Me, New Chart_of_Accounts4RowChangeEvent(CType(e.Row,Chart_of_Accounts4Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Chart_of_Accounts4RowDeleting(Me, New Chart_of_Accounts4RowChangeEvent(CType(e.Row,Chart_of_Accounts4Row), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveChart_of_Accounts4Row(ByVal row As Chart_of_Accounts4Row)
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
            attribute2.FixedValue = "Chart_of_Accounts4DataTable"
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
    Partial Public Class MLGMatrixHeaderDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnMatrixCodeDesc1 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc2 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc3 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc4 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc5 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc6 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc7 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc8 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc9 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc10 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc11 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc12 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc13 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc14 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc15 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc16 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc17 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc18 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc19 As Global.System.Data.DataColumn
        
        Private columnMatrixCodeDesc20 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount1 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount2 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount3 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount4 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount5 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount6 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount7 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount8 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount9 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount10 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount11 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount12 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount13 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount14 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount15 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount16 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount17 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount18 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount19 As Global.System.Data.DataColumn
        
        Private columnMatrixHAmount20 As Global.System.Data.DataColumn
        
        Private columnHeaderCode As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MLGMatrixHeader"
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
        Public ReadOnly Property MatrixCodeDesc1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixCodeDesc20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixCodeDesc20
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
        Public Event MLGMatrixHeaderRowChanging As MLGMatrixHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
        Public Event MLGMatrixHeaderRowChanged As MLGMatrixHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
        Public Event MLGMatrixHeaderRowDeleting As MLGMatrixHeaderRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
        Public Event MLGMatrixHeaderRowDeleted As MLGMatrixHeaderRowChangeEventHandler
        
    End Class
    
End Class
