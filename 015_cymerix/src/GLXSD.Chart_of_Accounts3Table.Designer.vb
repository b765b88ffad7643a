Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Chart_of_Accounts2DataTable
        Inherits Global.System.Data.DataTable
        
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
            attribute2.FixedValue = "Chart_of_Accounts2DataTable"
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
    Partial Public Class Chart_of_Accounts3DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnNr As Global.System.Data.DataColumn
        
        Private columnCode As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnCategory As Global.System.Data.DataColumn
        
        Private columnKind As Global.System.Data.DataColumn
        
        Private columnClass As Global.System.Data.DataColumn
        
        Private columnGroup As Global.System.Data.DataColumn
        
        Private columnSubgroup As Global.System.Data.DataColumn
        
        Private columnVat_Group_Flag As Global.System.Data.DataColumn
        
        Private columnDepr_Group_Flag As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnVatCat As Global.System.Data.DataColumn
        
        Private columnLocked As Global.System.Data.DataColumn
        
        Private columnDepr_Account As Global.System.Data.DataColumn
        
        Private columnDepr As Global.System.Data.DataColumn
        
        Private columnComment_1 As Global.System.Data.DataColumn
        
        Private columnComment_2 As Global.System.Data.DataColumn
        
        Private columnAllow_FC As Global.System.Data.DataColumn
        
        Private columnFC_Code As Global.System.Data.DataColumn
        
        Private columnDefault_Group As Global.System.Data.DataColumn
        
        Private columnSett_Account As Global.System.Data.DataColumn
        
        Private columnCost_Center As Global.System.Data.DataColumn
        
        Private columnCC_Needed As Global.System.Data.DataColumn
        
        Private columnCC_Fixed As Global.System.Data.DataColumn
        
        Private columnCC_Not_Allowed As Global.System.Data.DataColumn
        
        Private columnCost_Object As Global.System.Data.DataColumn
        
        Private columnCO_Needed As Global.System.Data.DataColumn
        
        Private columnCO_Fixed As Global.System.Data.DataColumn
        
        Private columnCO_Not_Allowed As Global.System.Data.DataColumn
        
        Private columnSkip_Flag As Global.System.Data.DataColumn
        
        Private columnProductive As Global.System.Data.DataColumn
        
        Private columnBAB_Code As Global.System.Data.DataColumn
        
        Private columnDate_Entered As Global.System.Data.DataColumn
        
        Private columnEntered_By As Global.System.Data.DataColumn
        
        Private columnDate_Updated As Global.System.Data.DataColumn
        
        Private columnUpdated_By As Global.System.Data.DataColumn
        
        Private columnpreCC As Global.System.Data.DataColumn
        
        Private columnTranscient As Global.System.Data.DataColumn
        
        Private columnLockedUntil As Global.System.Data.DataColumn
        
        Private columnReportDesc As Global.System.Data.DataColumn
        
        Private columnLinkKA As Global.System.Data.DataColumn
        
        Private columnBruttogewinn As Global.System.Data.DataColumn
        
        Private columnCalcMethod As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Chart of Accounts3"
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
        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property KindColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKind
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClass
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SubgroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubgroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Vat_Group_FlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVat_Group_Flag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Depr_Group_FlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepr_Group_Flag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VatCatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVatCat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LockedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocked
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Depr_AccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepr_Account
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DeprColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Comment_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnComment_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Comment_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnComment_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Allow_FCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllow_FC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FC_CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFC_Code
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Default_GroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefault_Group
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Sett_AccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSett_Account
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cost_CenterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCost_Center
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CC_NeededColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCC_Needed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CC_FixedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCC_Fixed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CC_Not_AllowedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCC_Not_Allowed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cost_ObjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCost_Object
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CO_NeededColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCO_Needed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CO_FixedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCO_Fixed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CO_Not_AllowedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCO_Not_Allowed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Skip_FlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSkip_Flag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProductiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BAB_CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBAB_Code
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
        Public ReadOnly Property preCCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpreCC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TranscientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTranscient
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LockedUntilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLockedUntil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReportDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LinkKAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLinkKA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BruttogewinnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBruttogewinn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CalcMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCalcMethod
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Chart_of_Accounts3Row
            Get
                Return CType(Me.Rows(index),Chart_of_Accounts3Row)
            End Get
        End Property
        
        Public Event Chart_of_Accounts3RowChanging As Chart_of_Accounts3RowChangeEventHandler
        
        Public Event Chart_of_Accounts3RowChanged As Chart_of_Accounts3RowChangeEventHandler
        
        Public Event Chart_of_Accounts3RowDeleting As Chart_of_Accounts3RowChangeEventHandler
        
        Public Event Chart_of_Accounts3RowDeleted As Chart_of_Accounts3RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddChart_of_Accounts3Row(ByVal row As Chart_of_Accounts3Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddChart_of_Accounts3Row( _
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
                    ByVal CalcMethod As Boolean) As Chart_of_Accounts3Row
            Dim rowChart_of_Accounts3Row As Chart_of_Accounts3Row = CType(Me.NewRow,Chart_of_Accounts3Row)
            Dim columnValuesArray() As Object = New Object() {Nothing, Code, Description, Category, Kind, _Class, Group, Subgroup, Vat_Group_Flag, Depr_Group_Flag, Type, VatCat, Locked, Depr_Account, Depr, Comment_1, Comment_2, Allow_FC, FC_Code, Default_Group, Sett_Account, Cost_Center, CC_Needed, CC_Fixed, CC_Not_Allowed, Cost_Object, CO_Needed, CO_Fixed, CO_Not_Allowed, Skip_Flag, Productive, BAB_Code, Date_Entered, Entered_By, Date_Updated, Updated_By, preCC, Transcient, LockedUntil, ReportDesc, LinkKA, Bruttogewinn, CalcMethod}
            rowChart_of_Accounts3Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowChart_of_Accounts3Row)
            Return rowChart_of_Accounts3Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByNr(ByVal Nr As Integer) As Chart_of_Accounts3Row
            Return CType(Me.Rows.Find(New Object() {Nr}),Chart_of_Accounts3Row)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Chart_of_Accounts3DataTable = CType(MyBase.Clone,Chart_of_Accounts3DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Chart_of_Accounts3DataTable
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
        
    End Class
    
End Class
