' Defines typed tables nested in the GLXSD data set: a chart-of-accounts table with named column
' accessors, typed row creation and lookup, row change events, and an XML schema provider, plus a
' second table whose constructor names it and builds its schema. For Chart_of_Accounts1DataTable,
' InitClass creates the columns and constraints in a fixed order and stores each column in a
' field. InitVars later rebinds those fields by column name after Clone. AddChart_of_Accounts1Row
' relies on that column order, and FindByNr relies on the primary key on Nr. Every column accessor
' returns its field, so the fields must be set by InitClass or InitVars before the accessors are
' useful.
Option Strict Off
Option Explicit On

Partial Public Class GLXSD
    Inherits Global.System.Data.DataSet

    Partial Public Class Chart_of_Accounts1DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable


        ''' <summary>
        ''' Each column accessor returns the field that InitClass fills on construction or that
        ''' InitVars rebinds after a clone. Before either has run, the field is Nothing, so callers
        ''' get Nothing rather than an exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BAB_CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBAB_Code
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
        Public ReadOnly Property preCCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpreCC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property TranscientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTranscient
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property LockedUntilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLockedUntil
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ReportDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property LinkKAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLinkKA
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BruttogewinnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBruttogewinn
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CalcMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCalcMethod
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count also counts rows whose state is Deleted until AcceptChanges runs, so Count
        ''' can be larger than the number of live accounts.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The index is passed straight to Rows, so an index outside 0 to Count - 1 throws from the
        ''' collection. A row found this way may be in the Deleted state, and reading its fields
        ''' then throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As Chart_of_Accounts1Row
            Get
                Return CType(Me.Rows(index), Chart_of_Accounts1Row)
            End Get
        End Property

        ''' <summary>
        ''' The row must come from this table's NewRow or NewChart_of_Accounts1Row. A row that
        ''' belongs to another table, or is already in this one, makes Rows.Add throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddChart_of_Accounts1Row(ByVal row As Chart_of_Accounts1Row)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddChart_of_Accounts1Row( _
        ByVal Code As String, _
        ByVal Description As String, _
        ByVal Category As Short, _
        ByVal Kind As Short, _
        ByVal _Class As String, _
        ByVal Group As String, _
        ByVal Subgroup As String, _
        ByVal Vat_Group_Flag As Boolean, _
        ByVal Depr_Group_Flag As Boolean, _
        ByVal Type As Short, _
        ByVal VatCat As String, _
        ByVal Locked As Boolean, _
        ByVal Depr_Account As String, _
        ByVal Depr As Double, _
        ByVal Comment_1 As String, _
        ByVal Comment_2 As String, _
        ByVal Allow_FC As Boolean, _
        ByVal FC_Code As String, _
        ByVal Default_Group As String, _
        ByVal Sett_Account As String, _
        ByVal Cost_Center As String, _
        ByVal CC_Needed As Boolean, _
        ByVal CC_Fixed As Boolean, _
        ByVal CC_Not_Allowed As Boolean, _
        ByVal Cost_Object As String, _
        ByVal CO_Needed As Boolean, _
        ByVal CO_Fixed As Boolean, _
        ByVal CO_Not_Allowed As Boolean, _
        ByVal Skip_Flag As Boolean, _
        ByVal Productive As Boolean, _
        ByVal BAB_Code As Integer, _
        ByVal Date_Entered As Date, _
        ByVal Entered_By As String, _
        ByVal Date_Updated As Date, _
        ByVal Updated_By As String, _
        ByVal preCC As Boolean, _
        ByVal Transcient As Boolean, _
        ByVal LockedUntil As Date, _
        ByVal ReportDesc As String, _
        ByVal LinkKA As Integer, _
        ByVal Bruttogewinn As Boolean, _
        ByVal CalcMethod As Boolean) As Chart_of_Accounts1Row
            ' NewRow goes through NewRowFromBuilder, so the cast to the typed row always holds.
            ' The auto-increment Nr value is already assigned to the detached row at this point.
            Dim rowChart_of_Accounts1Row As Chart_of_Accounts1Row = CType(Me.NewRow, Chart_of_Accounts1Row)
            ' The array holds 43 slots in exactly the column order built by InitClass: Nothing for
            ' Nr, then the 42 parameters. A Nothing slot leaves that column's current value in
            ' place, so the Nr generated by NewRow is kept. Reordering columns in InitClass
            ' without reordering this array would put values in the wrong columns or fail type
            ' conversion.
            Dim columnValuesArray() As Object = New Object() {Nothing, Code, Description, Category, Kind, _Class, Group, Subgroup, Vat_Group_Flag, Depr_Group_Flag, Type, VatCat, Locked, Depr_Account, Depr, Comment_1, Comment_2, Allow_FC, FC_Code, Default_Group, Sett_Account, Cost_Center, CC_Needed, CC_Fixed, CC_Not_Allowed, Cost_Object, CO_Needed, CO_Fixed, CO_Not_Allowed, Skip_Flag, Productive, BAB_Code, Date_Entered, Entered_By, Date_Updated, Updated_By, preCC, Transcient, LockedUntil, ReportDesc, LinkKA, Bruttogewinn, CalcMethod}
            ' Assigning ItemArray checks each value against its column. A string longer than the
            ' column's MaxLength makes this throw, so a 31-character Description fails here and
            ' the row is never added.
            rowChart_of_Accounts1Row.ItemArray = columnValuesArray
            ' Adding the row checks the primary key on Nr and raises the Changing and Changed
            ' events with the Add action. The row is returned so callers can keep working with it
            ' after it is in the table.
            Me.Rows.Add(rowChart_of_Accounts1Row)
            Return rowChart_of_Accounts1Row
        End Function

        ''' <summary>
        ''' Rows.Find searches the primary key set by Constraint1 in InitClass, using one key value.
        ''' It returns Nothing when no row has that Nr. Without that primary key the call would
        ''' throw instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Function FindByNr(ByVal Nr As Integer) As Chart_of_Accounts1Row
            Return CType(Me.Rows.Find(New Object() {Nr}), Chart_of_Accounts1Row)
        End Function

        ''' <summary>
        ''' Enumerating the table walks Rows directly, so a For Each over the table yields the
        ''' Chart_of_Accounts1Row objects in row order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base Clone copies the schema but no data, and builds the new instance through
        ''' CreateInstance. InitVars then looks the columns up by name on the clone, so its
        ''' accessors return the clone's own columns rather than Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
         Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Chart_of_Accounts1DataTable = CType(MyBase.Clone, Chart_of_Accounts1DataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base Clone and Copy create their new table through this method, which is why the
        ''' cast in Clone to Chart_of_Accounts1DataTable succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Chart_of_Accounts1DataTable()
        End Function

        ''' <summary>
        ''' Each lookup is by the exact column name used in InitClass, including embedded spaces
        ''' such as "Vat Group Flag". A name that matches no column leaves its field Nothing, so
        ''' renaming a column in InitClass needs the same change here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnNr = Me.Columns("Nr")
            Me.columnCode = Me.Columns("Code")
            Me.columnDescription = Me.Columns("Description")
            Me.columnCategory = Me.Columns("Category")
            Me.columnKind = Me.Columns("Kind")
            Me.columnClass = Me.Columns("Class")
            Me.columnGroup = Me.Columns("Group")
            Me.columnSubgroup = Me.Columns("Subgroup")
            Me.columnVat_Group_Flag = Me.Columns("Vat Group Flag")
            Me.columnDepr_Group_Flag = Me.Columns("Depr Group Flag")
            Me.columnType = Me.Columns("Type")
            Me.columnVatCat = Me.Columns("VatCat")
            Me.columnLocked = Me.Columns("Locked")
            Me.columnDepr_Account = Me.Columns("Depr Account")
            Me.columnDepr = Me.Columns("Depr")
            Me.columnComment_1 = Me.Columns("Comment 1")
            Me.columnComment_2 = Me.Columns("Comment 2")
            Me.columnAllow_FC = Me.Columns("Allow FC")
            Me.columnFC_Code = Me.Columns("FC Code")
            Me.columnDefault_Group = Me.Columns("Default Group")
            Me.columnSett_Account = Me.Columns("Sett Account")
            Me.columnCost_Center = Me.Columns("Cost Center")
            Me.columnCC_Needed = Me.Columns("CC Needed")
            Me.columnCC_Fixed = Me.Columns("CC Fixed")
            Me.columnCC_Not_Allowed = Me.Columns("CC Not Allowed")
            Me.columnCost_Object = Me.Columns("Cost Object")
            Me.columnCO_Needed = Me.Columns("CO Needed")
            Me.columnCO_Fixed = Me.Columns("CO Fixed")
            Me.columnCO_Not_Allowed = Me.Columns("CO Not Allowed")
            Me.columnSkip_Flag = Me.Columns("Skip Flag")
            Me.columnProductive = Me.Columns("Productive")
            Me.columnBAB_Code = Me.Columns("BAB Code")
            Me.columnDate_Entered = Me.Columns("Date Entered")
            Me.columnEntered_By = Me.Columns("Entered By")
            Me.columnDate_Updated = Me.Columns("Date Updated")
            Me.columnUpdated_By = Me.Columns("Updated By")
            Me.columnpreCC = Me.Columns("preCC")
            Me.columnTranscient = Me.Columns("Transcient")
            Me.columnLockedUntil = Me.Columns("LockedUntil")
            Me.columnReportDesc = Me.Columns("ReportDesc")
            Me.columnLinkKA = Me.Columns("LinkKA")
            Me.columnBruttogewinn = Me.Columns("Bruttogewinn")
            Me.columnCalcMethod = Me.Columns("CalcMethod")
        End Sub

        ''' <summary>
        ''' Columns are added in the order that gives each its ordinal, and
        ''' AddChart_of_Accounts1Row's value array depends on that order. New columns therefore
        ''' belong at the end unless the array is changed too.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnNr = New Global.System.Data.DataColumn("Nr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNr)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCode)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDescription)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCategory)
            Me.columnKind = New Global.System.Data.DataColumn("Kind", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnKind)
            Me.columnClass = New Global.System.Data.DataColumn("Class", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            ' Only the Class column carries these extended properties, which store the property,
            ' field and user names used for it. They travel with the schema as metadata and do not
            ' affect how values are stored or checked.
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ClassColumn")
            Me.columnClass.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnClass")
            Me.columnClass.ExtendedProperties.Add("Generator_UserColumnName", "Class")
            Me.Columns.Add(Me.columnClass)
            Me.columnGroup = New Global.System.Data.DataColumn("Group", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnGroup)
            Me.columnSubgroup = New Global.System.Data.DataColumn("Subgroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnSubgroup)
            Me.columnVat_Group_Flag = New Global.System.Data.DataColumn("Vat Group Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnVat_Group_Flag)
            Me.columnDepr_Group_Flag = New Global.System.Data.DataColumn("Depr Group Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepr_Group_Flag)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnType)
            Me.columnVatCat = New Global.System.Data.DataColumn("VatCat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnVatCat)
            Me.columnLocked = New Global.System.Data.DataColumn("Locked", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnLocked)
            Me.columnDepr_Account = New Global.System.Data.DataColumn("Depr Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepr_Account)
            Me.columnDepr = New Global.System.Data.DataColumn("Depr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDepr)
            Me.columnComment_1 = New Global.System.Data.DataColumn("Comment 1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnComment_1)
            Me.columnComment_2 = New Global.System.Data.DataColumn("Comment 2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnComment_2)
            Me.columnAllow_FC = New Global.System.Data.DataColumn("Allow FC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnAllow_FC)
            Me.columnFC_Code = New Global.System.Data.DataColumn("FC Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFC_Code)
            Me.columnDefault_Group = New Global.System.Data.DataColumn("Default Group", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDefault_Group)
            Me.columnSett_Account = New Global.System.Data.DataColumn("Sett Account", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnSett_Account)
            Me.columnCost_Center = New Global.System.Data.DataColumn("Cost Center", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCost_Center)
            Me.columnCC_Needed = New Global.System.Data.DataColumn("CC Needed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCC_Needed)
            Me.columnCC_Fixed = New Global.System.Data.DataColumn("CC Fixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCC_Fixed)
            Me.columnCC_Not_Allowed = New Global.System.Data.DataColumn("CC Not Allowed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCC_Not_Allowed)
            Me.columnCost_Object = New Global.System.Data.DataColumn("Cost Object", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCost_Object)
            Me.columnCO_Needed = New Global.System.Data.DataColumn("CO Needed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCO_Needed)
            Me.columnCO_Fixed = New Global.System.Data.DataColumn("CO Fixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCO_Fixed)
            Me.columnCO_Not_Allowed = New Global.System.Data.DataColumn("CO Not Allowed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCO_Not_Allowed)
            Me.columnSkip_Flag = New Global.System.Data.DataColumn("Skip Flag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnSkip_Flag)
            Me.columnProductive = New Global.System.Data.DataColumn("Productive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnProductive)
            Me.columnBAB_Code = New Global.System.Data.DataColumn("BAB Code", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnBAB_Code)
            Me.columnDate_Entered = New Global.System.Data.DataColumn("Date Entered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDate_Entered)
            Me.columnEntered_By = New Global.System.Data.DataColumn("Entered By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntered_By)
            Me.columnDate_Updated = New Global.System.Data.DataColumn("Date Updated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDate_Updated)
            Me.columnUpdated_By = New Global.System.Data.DataColumn("Updated By", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnUpdated_By)
            Me.columnpreCC = New Global.System.Data.DataColumn("preCC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnpreCC)
            Me.columnTranscient = New Global.System.Data.DataColumn("Transcient", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTranscient)
            Me.columnLockedUntil = New Global.System.Data.DataColumn("LockedUntil", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnLockedUntil)
            Me.columnReportDesc = New Global.System.Data.DataColumn("ReportDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnReportDesc)
            Me.columnLinkKA = New Global.System.Data.DataColumn("LinkKA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnLinkKA)
            Me.columnBruttogewinn = New Global.System.Data.DataColumn("Bruttogewinn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnBruttogewinn)
            Me.columnCalcMethod = New Global.System.Data.DataColumn("CalcMethod", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnCalcMethod)
            ' Passing True makes Constraint1 the table's primary key on Nr. That key is what lets
            ' Rows.Find in FindByNr work and what rejects a second row with the same Nr.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnNr}, True))
            ' With AutoIncrement and the default seed and step, each new row gets the next number
            ' starting at 0. For example, the first row is 0 and the second is 1, so callers never
            ' supply Nr themselves.
            Me.columnNr.AutoIncrement = True
            Me.columnNr.AllowDBNull = False
            Me.columnNr.Unique = True
            ' These limits cover every string column. Writing a longer value throws, so a Code of
            ' 11 characters is rejected and FC_Code accepts at most 3. Numeric, Boolean and Date
            ' columns have no length limit.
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

        ''' <summary>
        ''' The returned row is detached, with Nr already assigned. It joins the table only after
        ''' AddChart_of_Accounts1Row(row) is called.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewChart_of_Accounts1Row() As Chart_of_Accounts1Row
            Return CType(Me.NewRow, Chart_of_Accounts1Row)
        End Function

        ''' <summary>
        ''' The base NewRow calls this, which makes every row the table creates a
        ''' Chart_of_Accounts1Row. The casts in NewChart_of_Accounts1Row and
        ''' AddChart_of_Accounts1Row rely on it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Chart_of_Accounts1Row(builder)
        End Function

        ''' <summary>
        ''' The base class uses this type when it builds arrays of rows, so those arrays hold the
        ''' typed row class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Chart_of_Accounts1Row)
        End Function

        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers are notified before the
        ''' typed event. The typed event wraps the same row and action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Chart_of_Accounts1RowChanged(Me, New Chart_of_Accounts1RowChangeEvent(CType(e.Row, Chart_of_Accounts1Row), e.Action))
        End Sub

        ''' <summary>
        ''' This runs before the change is committed. An exception thrown by a typed or plain
        ''' handler propagates out of the edit and stops the change from taking effect.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Chart_of_Accounts1RowChanging(Me, New Chart_of_Accounts1RowChangeEvent(CType(e.Row, Chart_of_Accounts1Row), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the row is marked Deleted, so handlers here cannot read the row's current
        ''' field values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Chart_of_Accounts1RowDeleted(Me, New Chart_of_Accounts1RowChangeEvent(CType(e.Row, Chart_of_Accounts1Row), e.Action))
        End Sub

        ''' <summary>
        ''' Raised while the row is still readable. An exception here stops the deletion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Chart_of_Accounts1RowDeleting(Me, New Chart_of_Accounts1RowChangeEvent(CType(e.Row, Chart_of_Accounts1Row), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes and accepts in one step, so the row becomes detached with no Deleted
        ''' state left to send to a database later. Calling Delete on the row instead keeps that
        ''' pending deletion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveChart_of_Accounts1Row(ByVal row As Chart_of_Accounts1Row)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Builds the XML schema type reported for the table during XML serialization. It also
        ''' makes sure the data set's own schema is present in the caller's schema set exactly once.
        ''' The returned type has two open element slots and two fixed attributes that identify the
        ''' namespace and the table type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh data set is built only to read its Namespace and its serializable schema. No
            ' rows are used.
            Dim ds As GLXSD = New GLXSD()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The first slot accepts zero or more elements from the XML Schema namespace, and Lax
            ' means they are validated only where a definition is known.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how XmlSchemaAny expresses an unbounded maximum.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The second slot requires at least one element from the diffgram namespace. Its
            ' maximum stays at the default of one.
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
            attribute2.FixedValue = "Chart_of_Accounts1DataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' If the set already has schemas for this namespace, each one is compared with the
            ' data set's schema by serialized bytes so that an identical schema is not added
            ' twice.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        ' The second stream is emptied before each candidate is written, so each
                        ' comparison sees only the current schema.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different length cannot match, so only equal lengths reach
                        ' the byte-by-byte loop.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' The loop stops at the first differing byte or at the end of s1. For
                            ' example, two 500-byte schemas that differ at byte 120 leave
                            ' s1.Position at 121, not 500, so the next candidate is tried.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 means every byte matched. The type is
                            ' returned without adding a duplicate schema.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' The Finally block closes both streams even on the early Return inside the
                    ' loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' Reached when the namespace is absent from the set or no candidate matched byte for
            ' byte, so the data set's schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
    Global.System.Serializable(), _
    Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class Chart_of_Accounts2DataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            ' The table name is set before InitClass builds the schema. BeginInit and EndInit keep
            ' the table in initialization mode while its columns and constraints are added.
            MyBase.New()
            Me.TableName = "Chart of Accounts2"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
