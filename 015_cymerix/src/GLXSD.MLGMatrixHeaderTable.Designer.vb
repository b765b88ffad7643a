Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MLGMatrixHeaderDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount13
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount14
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount15
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount16
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount17
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount18
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount19
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatrixHAmount20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixHAmount20
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeaderCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeaderCode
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MLGMatrixHeaderRow
            Get
                Return CType(Me.Rows(index),MLGMatrixHeaderRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMLGMatrixHeaderRow(ByVal row As MLGMatrixHeaderRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMLGMatrixHeaderRow( _
                    ByVal MatrixCodeDesc1 As String,  _
                    ByVal MatrixCodeDesc2 As String,  _
                    ByVal MatrixCodeDesc3 As String,  _
                    ByVal MatrixCodeDesc4 As String,  _
                    ByVal MatrixCodeDesc5 As String,  _
                    ByVal MatrixCodeDesc6 As String,  _
                    ByVal MatrixCodeDesc7 As String,  _
                    ByVal MatrixCodeDesc8 As String,  _
                    ByVal MatrixCodeDesc9 As String,  _
                    ByVal MatrixCodeDesc10 As String,  _
                    ByVal MatrixCodeDesc11 As String,  _
                    ByVal MatrixCodeDesc12 As String,  _
                    ByVal MatrixCodeDesc13 As String,  _
                    ByVal MatrixCodeDesc14 As String,  _
                    ByVal MatrixCodeDesc15 As String,  _
                    ByVal MatrixCodeDesc16 As String,  _
                    ByVal MatrixCodeDesc17 As String,  _
                    ByVal MatrixCodeDesc18 As String,  _
                    ByVal MatrixCodeDesc19 As String,  _
                    ByVal MatrixCodeDesc20 As String,  _
                    ByVal MatrixHAmount1 As Double,  _
                    ByVal MatrixHAmount2 As Double,  _
                    ByVal MatrixHAmount3 As Double,  _
                    ByVal MatrixHAmount4 As Double,  _
                    ByVal MatrixHAmount5 As Double,  _
                    ByVal MatrixHAmount6 As Double,  _
                    ByVal MatrixHAmount7 As Double,  _
                    ByVal MatrixHAmount8 As Double,  _
                    ByVal MatrixHAmount9 As Double,  _
                    ByVal MatrixHAmount10 As Double,  _
                    ByVal MatrixHAmount11 As Double,  _
                    ByVal MatrixHAmount12 As Double,  _
                    ByVal MatrixHAmount13 As Double,  _
                    ByVal MatrixHAmount14 As Double,  _
                    ByVal MatrixHAmount15 As Double,  _
                    ByVal MatrixHAmount16 As Double,  _
                    ByVal MatrixHAmount17 As Double,  _
                    ByVal MatrixHAmount18 As Double,  _
                    ByVal MatrixHAmount19 As Double,  _
                    ByVal MatrixHAmount20 As Double,  _
                    ByVal HeaderCode As String) As MLGMatrixHeaderRow
            Dim rowMLGMatrixHeaderRow As MLGMatrixHeaderRow = CType(Me.NewRow,MLGMatrixHeaderRow)
            Dim columnValuesArray() As Object = New Object() {MatrixCodeDesc1, MatrixCodeDesc2, MatrixCodeDesc3, MatrixCodeDesc4, MatrixCodeDesc5, MatrixCodeDesc6, MatrixCodeDesc7, MatrixCodeDesc8, MatrixCodeDesc9, MatrixCodeDesc10, MatrixCodeDesc11, MatrixCodeDesc12, MatrixCodeDesc13, MatrixCodeDesc14, MatrixCodeDesc15, MatrixCodeDesc16, MatrixCodeDesc17, MatrixCodeDesc18, MatrixCodeDesc19, MatrixCodeDesc20, MatrixHAmount1, MatrixHAmount2, MatrixHAmount3, MatrixHAmount4, MatrixHAmount5, MatrixHAmount6, MatrixHAmount7, MatrixHAmount8, MatrixHAmount9, MatrixHAmount10, MatrixHAmount11, MatrixHAmount12, MatrixHAmount13, MatrixHAmount14, MatrixHAmount15, MatrixHAmount16, MatrixHAmount17, MatrixHAmount18, MatrixHAmount19, MatrixHAmount20, HeaderCode}
            rowMLGMatrixHeaderRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMLGMatrixHeaderRow)
            Return rowMLGMatrixHeaderRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MLGMatrixHeaderDataTable = CType(MyBase.Clone,MLGMatrixHeaderDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MLGMatrixHeaderDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnMatrixCodeDesc1 = MyBase.Columns("MatrixCodeDesc1")
            Me.columnMatrixCodeDesc2 = MyBase.Columns("MatrixCodeDesc2")
            Me.columnMatrixCodeDesc3 = MyBase.Columns("MatrixCodeDesc3")
            Me.columnMatrixCodeDesc4 = MyBase.Columns("MatrixCodeDesc4")
            Me.columnMatrixCodeDesc5 = MyBase.Columns("MatrixCodeDesc5")
            Me.columnMatrixCodeDesc6 = MyBase.Columns("MatrixCodeDesc6")
            Me.columnMatrixCodeDesc7 = MyBase.Columns("MatrixCodeDesc7")
            Me.columnMatrixCodeDesc8 = MyBase.Columns("MatrixCodeDesc8")
            Me.columnMatrixCodeDesc9 = MyBase.Columns("MatrixCodeDesc9")
            Me.columnMatrixCodeDesc10 = MyBase.Columns("MatrixCodeDesc10")
            Me.columnMatrixCodeDesc11 = MyBase.Columns("MatrixCodeDesc11")
            Me.columnMatrixCodeDesc12 = MyBase.Columns("MatrixCodeDesc12")
            Me.columnMatrixCodeDesc13 = MyBase.Columns("MatrixCodeDesc13")
            Me.columnMatrixCodeDesc14 = MyBase.Columns("MatrixCodeDesc14")
            Me.columnMatrixCodeDesc15 = MyBase.Columns("MatrixCodeDesc15")
            Me.columnMatrixCodeDesc16 = MyBase.Columns("MatrixCodeDesc16")
            Me.columnMatrixCodeDesc17 = MyBase.Columns("MatrixCodeDesc17")
            Me.columnMatrixCodeDesc18 = MyBase.Columns("MatrixCodeDesc18")
            Me.columnMatrixCodeDesc19 = MyBase.Columns("MatrixCodeDesc19")
            Me.columnMatrixCodeDesc20 = MyBase.Columns("MatrixCodeDesc20")
            Me.columnMatrixHAmount1 = MyBase.Columns("MatrixHAmount1")
            Me.columnMatrixHAmount2 = MyBase.Columns("MatrixHAmount2")
            Me.columnMatrixHAmount3 = MyBase.Columns("MatrixHAmount3")
            Me.columnMatrixHAmount4 = MyBase.Columns("MatrixHAmount4")
            Me.columnMatrixHAmount5 = MyBase.Columns("MatrixHAmount5")
            Me.columnMatrixHAmount6 = MyBase.Columns("MatrixHAmount6")
            Me.columnMatrixHAmount7 = MyBase.Columns("MatrixHAmount7")
            Me.columnMatrixHAmount8 = MyBase.Columns("MatrixHAmount8")
            Me.columnMatrixHAmount9 = MyBase.Columns("MatrixHAmount9")
            Me.columnMatrixHAmount10 = MyBase.Columns("MatrixHAmount10")
            Me.columnMatrixHAmount11 = MyBase.Columns("MatrixHAmount11")
            Me.columnMatrixHAmount12 = MyBase.Columns("MatrixHAmount12")
            Me.columnMatrixHAmount13 = MyBase.Columns("MatrixHAmount13")
            Me.columnMatrixHAmount14 = MyBase.Columns("MatrixHAmount14")
            Me.columnMatrixHAmount15 = MyBase.Columns("MatrixHAmount15")
            Me.columnMatrixHAmount16 = MyBase.Columns("MatrixHAmount16")
            Me.columnMatrixHAmount17 = MyBase.Columns("MatrixHAmount17")
            Me.columnMatrixHAmount18 = MyBase.Columns("MatrixHAmount18")
            Me.columnMatrixHAmount19 = MyBase.Columns("MatrixHAmount19")
            Me.columnMatrixHAmount20 = MyBase.Columns("MatrixHAmount20")
            Me.columnHeaderCode = MyBase.Columns("HeaderCode")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnMatrixCodeDesc1 = New Global.System.Data.DataColumn("MatrixCodeDesc1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc1)
            Me.columnMatrixCodeDesc2 = New Global.System.Data.DataColumn("MatrixCodeDesc2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc2)
            Me.columnMatrixCodeDesc3 = New Global.System.Data.DataColumn("MatrixCodeDesc3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc3)
            Me.columnMatrixCodeDesc4 = New Global.System.Data.DataColumn("MatrixCodeDesc4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc4)
            Me.columnMatrixCodeDesc5 = New Global.System.Data.DataColumn("MatrixCodeDesc5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc5)
            Me.columnMatrixCodeDesc6 = New Global.System.Data.DataColumn("MatrixCodeDesc6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc6)
            Me.columnMatrixCodeDesc7 = New Global.System.Data.DataColumn("MatrixCodeDesc7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc7)
            Me.columnMatrixCodeDesc8 = New Global.System.Data.DataColumn("MatrixCodeDesc8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc8)
            Me.columnMatrixCodeDesc9 = New Global.System.Data.DataColumn("MatrixCodeDesc9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc9)
            Me.columnMatrixCodeDesc10 = New Global.System.Data.DataColumn("MatrixCodeDesc10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc10)
            Me.columnMatrixCodeDesc11 = New Global.System.Data.DataColumn("MatrixCodeDesc11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc11)
            Me.columnMatrixCodeDesc12 = New Global.System.Data.DataColumn("MatrixCodeDesc12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc12)
            Me.columnMatrixCodeDesc13 = New Global.System.Data.DataColumn("MatrixCodeDesc13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc13)
            Me.columnMatrixCodeDesc14 = New Global.System.Data.DataColumn("MatrixCodeDesc14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc14)
            Me.columnMatrixCodeDesc15 = New Global.System.Data.DataColumn("MatrixCodeDesc15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc15)
            Me.columnMatrixCodeDesc16 = New Global.System.Data.DataColumn("MatrixCodeDesc16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc16)
            Me.columnMatrixCodeDesc17 = New Global.System.Data.DataColumn("MatrixCodeDesc17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc17)
            Me.columnMatrixCodeDesc18 = New Global.System.Data.DataColumn("MatrixCodeDesc18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc18)
            Me.columnMatrixCodeDesc19 = New Global.System.Data.DataColumn("MatrixCodeDesc19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc19)
            Me.columnMatrixCodeDesc20 = New Global.System.Data.DataColumn("MatrixCodeDesc20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixCodeDesc20)
            Me.columnMatrixHAmount1 = New Global.System.Data.DataColumn("MatrixHAmount1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount1)
            Me.columnMatrixHAmount2 = New Global.System.Data.DataColumn("MatrixHAmount2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount2)
            Me.columnMatrixHAmount3 = New Global.System.Data.DataColumn("MatrixHAmount3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount3)
            Me.columnMatrixHAmount4 = New Global.System.Data.DataColumn("MatrixHAmount4", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount4)
            Me.columnMatrixHAmount5 = New Global.System.Data.DataColumn("MatrixHAmount5", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount5)
            Me.columnMatrixHAmount6 = New Global.System.Data.DataColumn("MatrixHAmount6", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount6)
            Me.columnMatrixHAmount7 = New Global.System.Data.DataColumn("MatrixHAmount7", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount7)
            Me.columnMatrixHAmount8 = New Global.System.Data.DataColumn("MatrixHAmount8", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount8)
            Me.columnMatrixHAmount9 = New Global.System.Data.DataColumn("MatrixHAmount9", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount9)
            Me.columnMatrixHAmount10 = New Global.System.Data.DataColumn("MatrixHAmount10", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount10)
            Me.columnMatrixHAmount11 = New Global.System.Data.DataColumn("MatrixHAmount11", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount11)
            Me.columnMatrixHAmount12 = New Global.System.Data.DataColumn("MatrixHAmount12", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount12)
            Me.columnMatrixHAmount13 = New Global.System.Data.DataColumn("MatrixHAmount13", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount13)
            Me.columnMatrixHAmount14 = New Global.System.Data.DataColumn("MatrixHAmount14", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount14)
            Me.columnMatrixHAmount15 = New Global.System.Data.DataColumn("MatrixHAmount15", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount15)
            Me.columnMatrixHAmount16 = New Global.System.Data.DataColumn("MatrixHAmount16", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount16)
            Me.columnMatrixHAmount17 = New Global.System.Data.DataColumn("MatrixHAmount17", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount17)
            Me.columnMatrixHAmount18 = New Global.System.Data.DataColumn("MatrixHAmount18", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount18)
            Me.columnMatrixHAmount19 = New Global.System.Data.DataColumn("MatrixHAmount19", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount19)
            Me.columnMatrixHAmount20 = New Global.System.Data.DataColumn("MatrixHAmount20", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixHAmount20)
            Me.columnHeaderCode = New Global.System.Data.DataColumn("HeaderCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeaderCode)
            Me.columnMatrixCodeDesc1.MaxLength = 110
            Me.columnMatrixCodeDesc2.MaxLength = 110
            Me.columnMatrixCodeDesc3.MaxLength = 110
            Me.columnMatrixCodeDesc4.MaxLength = 110
            Me.columnMatrixCodeDesc5.MaxLength = 110
            Me.columnMatrixCodeDesc6.MaxLength = 110
            Me.columnMatrixCodeDesc7.MaxLength = 110
            Me.columnMatrixCodeDesc8.MaxLength = 110
            Me.columnMatrixCodeDesc9.MaxLength = 110
            Me.columnMatrixCodeDesc10.MaxLength = 110
            Me.columnMatrixCodeDesc11.MaxLength = 110
            Me.columnMatrixCodeDesc12.MaxLength = 110
            Me.columnMatrixCodeDesc13.MaxLength = 110
            Me.columnMatrixCodeDesc14.MaxLength = 110
            Me.columnMatrixCodeDesc15.MaxLength = 110
            Me.columnMatrixCodeDesc16.MaxLength = 110
            Me.columnMatrixCodeDesc17.MaxLength = 110
            Me.columnMatrixCodeDesc18.MaxLength = 110
            Me.columnMatrixCodeDesc19.MaxLength = 110
            Me.columnMatrixCodeDesc20.MaxLength = 110
            Me.columnHeaderCode.MaxLength = 10
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMLGMatrixHeaderRow() As MLGMatrixHeaderRow
            Return CType(Me.NewRow,MLGMatrixHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MLGMatrixHeaderRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MLGMatrixHeaderRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent MLGMatrixHeaderRowChanged(Me, New MLGMatrixHeaderRowChangeEvent(CType(e.Row,MLGMatrixHeaderRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent MLGMatrixHeaderRowChanging(Me, New MLGMatrixHeaderRowChangeEvent(CType(e.Row,MLGMatrixHeaderRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent MLGMatrixHeaderRowDeleted(Me, New MLGMatrixHeaderRowChangeEvent(CType(e.Row,MLGMatrixHeaderRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent MLGMatrixHeaderRowDeleting(Me, New MLGMatrixHeaderRowChangeEvent(CType(e.Row,MLGMatrixHeaderRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMLGMatrixHeaderRow(ByVal row As MLGMatrixHeaderRow)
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
            attribute2.FixedValue = "MLGMatrixHeaderDataTable"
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
    
End Class
