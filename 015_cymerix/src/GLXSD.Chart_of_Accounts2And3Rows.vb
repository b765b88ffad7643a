Option Explicit On

Partial Public Class GLXSD
    Inherits System.Data.DataSet

    Partial Public Class Chart_of_Accounts2Row
        Inherits System.Data.DataRow

        ''' <summary>
        ''' With Just My Code enabled, the debugger steps over members marked this way, so an
        ''' exception raised inside one is reported at the calling line.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetFC_CodeNull()
            ' Writing DBNull takes the normal assignment path, so the table's column-change events
            ' fire. On an attached, unchanged row the RowState becomes Modified and the cleared
            ' value joins the row's pending changes. A column that disallows nulls rejects this
            ' with NoNullAllowedException.
            Me(Me.tableChart_of_Accounts2.FC_CodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' IsDefault_GroupNull and SetDefault_GroupNull work as a pair. Once SetDefault_GroupNull
        ''' has run on a live row, IsDefault_GroupNull returns True until another value is written
        ''' to Default_Group or the edit is rolled back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDefault_GroupNull() As Boolean
            ' IsNull reads the row's current version. On a deleted row it throws
            ' DeletedRowInaccessibleException instead of returning a result, so check RowState
            ' first when walking rows that may have been deleted.
            Return Me.IsNull(Me.tableChart_of_Accounts2.Default_GroupColumn)
        End Function

        ''' <summary>
        ''' The indexer here takes a DataColumn object, not a column name, so no lookup by string
        ''' happens. The column must belong to this row's table, or the indexer throws
        ''' ArgumentException.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDefault_GroupNull()
            ' On a row whose state is Added, clearing the value leaves the state Added. A later
            ' RejectChanges then removes the whole row from the table instead of restoring the
            ' earlier Default_Group.
            Me(Me.tableChart_of_Accounts2.Default_GroupColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A new row obtained from the table starts with each column's DefaultValue, which is
        ''' DBNull unless the schema gives another. IsSett_AccountNull can therefore be True before
        ''' anything has been written to the row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSett_AccountNull() As Boolean
            ' This method takes no row version argument. To ask whether Sett_Account was null
            ' before a pending edit, DataRow.IsNull must be called with DataRowVersion.Original
            ' instead.
            Return Me.IsNull(Me.tableChart_of_Accounts2.Sett_AccountColumn)
        End Function

        ''' <summary>
        ''' On a row already in the table, a column marked ReadOnly rejects this write with
        ''' ReadOnlyException, just as it would reject any other value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSett_AccountNull()
            ' The write passes through the table's ColumnChanging event first. A handler there may
            ' replace e.ProposedValue, so the value finally stored need not be DBNull.
            Me(Me.tableChart_of_Accounts2.Sett_AccountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Clearing Cost_Center through SetCost_CenterNull leaves CC_Needed, CC_Fixed and
        ''' CC_Not_Allowed untouched. Each of those has its own Is and Set pair below, and none is
        ''' updated from here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Cost_CenterColumn)
        End Function

        ''' <summary>
        ''' Between BeginEdit and EndEdit the DBNull goes into the row's proposed version. RowState
        ''' does not change until EndEdit commits it, and CancelEdit discards it along with the rest
        ''' of the edit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCost_CenterNull()
            ' If AcceptChanges runs after this call, DBNull becomes the original value.
            ' RejectChanges can then no longer bring back the cost center that was there before.
            Me(Me.tableChart_of_Accounts2.Cost_CenterColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Chart_of_Accounts3Row reads CC_Needed as a Boolean. Here a True result means the column
        ''' holds neither True nor False, so code that treats it as a switch must decide for itself
        ''' what null means.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CC_NeededColumn)
        End Function

        ''' <summary>
        ''' Clearing CC_Needed does not touch CC_Fixed or CC_Not_Allowed. After the call
        ''' IsCC_NeededNull returns True, while the other two keep whatever they held.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCC_NeededNull()
            Me(Me.tableChart_of_Accounts2.CC_NeededColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Each Is*Null answers only for the moment of the call. A ColumnChanged handler, or
        ''' another caller writing the row afterwards, can change the answer before the value is
        ''' actually read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CC_FixedColumn)
        End Function

        ''' <summary>
        ''' Calling a Set*Null method on a deleted row throws DeletedRowInaccessibleException, as
        ''' reading it does. A deleted row cannot be cleared this way.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCC_FixedNull()
            Me(Me.tableChart_of_Accounts2.CC_FixedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Once a Set*Null has modified an attached row, the row appears in the table's GetChanges
        ''' and the DataSet's HasChanges becomes True. Clearing one flag is enough to make the row
        ''' count as changed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CC_Not_AllowedColumn)
        End Function

        ''' <summary>
        ''' On a detached row made by the table's NewRow, the call stores DBNull and the row stays
        ''' Detached. RowState moves to Added only when the row is added to the Rows collection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCC_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts2.CC_Not_AllowedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Cost_Object and Cost_Center are distinct columns with separate null tests. One being
        ''' null says nothing about the other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCost_ObjectNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Cost_ObjectColumn)
        End Function

        ''' <summary>
        ''' If a DataRelation uses Cost_Object as a parent key, its ForeignKeyConstraint's
        ''' UpdateRule decides what this change does to child rows. With Cascade, for example, the
        ''' DBNull is copied into their keys.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCost_ObjectNull()
            Me(Me.tableChart_of_Accounts2.Cost_ObjectColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CO_Needed, CO_Fixed and CO_Not_Allowed mirror the CC trio: three columns, each with its
        ''' own independent null test.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCO_NeededNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CO_NeededColumn)
        End Function

        ''' <summary>
        ''' Clearing CO_Needed leaves CO_Fixed and CO_Not_Allowed as they were, so the three flags
        ''' can end in any mix of null and non-null.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCO_NeededNull()
            Me(Me.tableChart_of_Accounts2.CO_NeededColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCO_FixedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CO_FixedColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCO_FixedNull()
            Me(Me.tableChart_of_Accounts2.CO_FixedColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCO_Not_AllowedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CO_Not_AllowedColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCO_Not_AllowedNull()
            Me(Me.tableChart_of_Accounts2.CO_Not_AllowedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A True result means Skip_Flag holds no value at all. The method does not look at, or
        ''' interpret, a stored True or False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSkip_FlagNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Skip_FlagColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSkip_FlagNull()
            Me(Me.tableChart_of_Accounts2.Skip_FlagColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsProductiveNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.ProductiveColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetProductiveNull()
            Me(Me.tableChart_of_Accounts2.ProductiveColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' BAB_Code is tested and cleared like the other columns. A False result only means some
        ''' value is stored, not that the value is valid.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBAB_CodeNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.BAB_CodeColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBAB_CodeNull()
            Me(Me.tableChart_of_Accounts2.BAB_CodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Date Entered, Entered By, Date Updated and Updated By are plain columns. Writing any
        ''' other column through this row does not fill or refresh them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDate_EnteredNull() As Boolean
            ' For a row just made by NewRow this is normally True, because the column starts with
            ' its DefaultValue and no setter in this class stamps it.
            Return Me.IsNull(Me.tableChart_of_Accounts2.Date_EnteredColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDate_EnteredNull()
            ' Clearing Date_Entered does not clear Entered_By. The two are separate columns, and
            ' so are Date_Updated and Updated_By.
            Me(Me.tableChart_of_Accounts2.Date_EnteredColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Entered_ByColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEntered_ByNull()
            Me(Me.tableChart_of_Accounts2.Entered_ByColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Date_UpdatedColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableChart_of_Accounts2.Date_UpdatedColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.Updated_ByColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableChart_of_Accounts2.Updated_ByColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IspreCCNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.preCCColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetpreCCNull()
            Me(Me.tableChart_of_Accounts2.preCCColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTranscientNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.TranscientColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTranscientNull()
            Me(Me.tableChart_of_Accounts2.TranscientColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' IsLockedUntilNull returning True means only that no value is stored. Nothing in this
        ''' class decides what a null LockedUntil implies.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsLockedUntilNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.LockedUntilColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetLockedUntilNull()
            Me(Me.tableChart_of_Accounts2.LockedUntilColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsReportDescNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.ReportDescColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetReportDescNull()
            Me(Me.tableChart_of_Accounts2.ReportDescColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The LinkKA pair follows the same rules as the others: test reads of DBNull only, and
        ''' clear writes through the indexer with full change tracking.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsLinkKANull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.LinkKAColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetLinkKANull()
            Me(Me.tableChart_of_Accounts2.LinkKAColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBruttogewinnNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.BruttogewinnColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBruttogewinnNull()
            Me(Me.tableChart_of_Accounts2.BruttogewinnColumn) = System.Convert.DBNull
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCalcMethodNull() As Boolean
            Return Me.IsNull(Me.tableChart_of_Accounts2.CalcMethodColumn)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCalcMethodNull()
            ' Like every Set*Null in this class, this returns nothing and raises no event of its
            ' own. Any notification comes from the table's column-change events.
            Me(Me.tableChart_of_Accounts2.CalcMethodColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class Chart_of_Accounts3Row
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Friend keeps construction inside the assembly, and only a DataTable can supply a
        ''' DataRowBuilder. Rows of this type are therefore obtained from their table, never built
        ''' freestanding by callers.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            ' The base constructor must run first, because it binds the row to its table. Me.Table
            ' is only available after that call returns.
            MyBase.New(rb)
            ' Every accessor in this class reaches its columns through this cached reference, so
            ' the row must belong to a Chart_of_Accounts3DataTable. If Me.Table is any other type,
            ' this CType throws and construction fails.
            Me.tableChart_of_Accounts3 = CType(Me.Table,Chart_of_Accounts3DataTable)
        End Sub

        ''' <summary>
        ''' Where Nr may be empty, test Me.IsNull(Me.tableChart_of_Accounts3.NrColumn) before
        ''' reading this property, since the getter has no DBNull guard of its own.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Nr() As Integer
            Get
                ' Unlike the other getters in this class, this one has no Try block. A DBNull in
                ' Nr therefore surfaces as a plain InvalidCastException rather than a
                ' StrongTypingException, and callers that catch only StrongTypingException will
                ' not catch it.
                Return CType(Me(Me.tableChart_of_Accounts3.NrColumn),Integer)
            End Get
            Set
                ' Nr is written like any other column. Nothing here generates the number or checks
                ' it for duplicates; only a unique constraint on the table, if one exists, would
                ' reject a repeated value.
                Me(Me.tableChart_of_Accounts3.NrColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Code, like every String property here, returns the stored text as it is. No trimming or
        ''' padding happens, so a value loaded with trailing spaces keeps them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Code() As String
            Get
                Try 
                    ' CType on an Object goes through Visual Basic's runtime conversion. A stored
                    ' String comes back unchanged, while DBNull raises the InvalidCastException
                    ' handled below.
                    Return CType(Me(Me.tableChart_of_Accounts3.CodeColumn),String)
                Catch e As System.InvalidCastException
                    ' A column holding DBNull fails the String cast. The catch rewraps that
                    ' failure as StrongTypingException and keeps the original as InnerException.
                    ' Any getter built this way throws rather than returning Nothing, so a column
                    ' that may be empty has to be tested for DBNull before it is read.
                    Throw New System.Data.StrongTypingException("The value for column 'Code' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter makes no check of its own. Length limits or constraints, if the
                ' column has any, are enforced by the DataTable at assignment and raise their
                ' exceptions there.
                Me(Me.tableChart_of_Accounts3.CodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Description has the same shape as Code: a typed read that turns a DBNull failure into
        ''' StrongTypingException, and a write that does no checking of its own.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.DescriptionColumn),String)
                Catch e As System.InvalidCastException
                    ' StrongTypingException derives from DataException, so a handler written for
                    ' DataException also catches the failures these getters raise.
                    Throw New System.Data.StrongTypingException("The value for column 'Description' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.DescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Category, Kind and Type are separate Short columns. Nothing in this class relates their
        ''' values or limits them to a fixed set of codes.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Category() As Short
            Get
                Try 
                    ' The setter takes a Short, so anything written through it lies between -32768
                    ' and 32767. An Integer such as 40000 cannot pass: it either fails to compile
                    ' under Option Strict or raises OverflowException when narrowed at the call.
                    Return CType(Me(Me.tableChart_of_Accounts3.CategoryColumn),Short)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Category' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' The Short is boxed and handed to the table. If the column's DataType is some
                ' other type, the table converts the value or rejects it with ArgumentException.
                Me(Me.tableChart_of_Accounts3.CategoryColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Kind() As Short
            Get
                Try 
                    ' The runtime conversion also accepts other numeric types. If the column held
                    ' a boxed Integer such as 70000, the cast would raise OverflowException, which
                    ' this catch does not wrap and which reaches the caller unchanged.
                    Return CType(Me(Me.tableChart_of_Accounts3.KindColumn),Short)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Kind' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' Like every setter here, an assignment marks an unchanged row in the table as
                ' Modified, so the row then appears in GetChanges.
                Me(Me.tableChart_of_Accounts3.KindColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Class is a reserved word in Visual Basic, so the property carries a leading underscore
        ''' while the column and the exception message keep the name 'Class'.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property _Class() As String
            Get
                ' The property's own name never reaches the data layer. Reads and writes go
                ' through ClassColumn, so renaming the property leaves the column untouched.
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.ClassColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Class' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.ClassColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Group and Subgroup are stored independently. Writing Group neither clears nor checks
        ''' Subgroup, and Subgroup can be set while Group is DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.GroupColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Group' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.GroupColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Subgroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.SubgroupColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Subgroup' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.SubgroupColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Vat_Group_Flag() As Boolean
            Get
                Try 
                    ' A null flag never reads as False; reading it throws. Code that means to
                    ' treat a missing flag as off must test for DBNull itself before calling this
                    ' getter.
                    Return CType(Me(Me.tableChart_of_Accounts3.Vat_Group_FlagColumn),Boolean)
                Catch e As System.InvalidCastException
                    ' The message spells the column 'Vat Group Flag' with spaces, unlike the
                    ' property name. Renaming the property leaves the message text unchanged.
                    Throw New System.Data.StrongTypingException("The value for column 'Vat Group Flag' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Vat_Group_FlagColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Depr_Group_Flag, Depr_Account and Depr are three independent columns. Setting the flag
        ''' does not fill the account or the figure, and none is checked against the others.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Depr_Group_Flag() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Depr_Group_FlagColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Depr Group Flag' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Depr_Group_FlagColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Type is read through the same runtime conversion as Category and Kind. A DBNull
        ''' therefore surfaces as StrongTypingException, and an out-of-range stored number as
        ''' OverflowException.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Type() As Short
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.TypeColumn),Short)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Type' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.TypeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' VatCat is plain text, independent of Vat_Group_Flag. Either can be set or DBNull
        ''' regardless of the other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property VatCat() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.VatCatColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'VatCat' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.VatCatColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Locked is only stored and returned. No setter in this class consults it, so a row with
        ''' Locked set to True still accepts every write made through these properties.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Locked() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.LockedColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Locked' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.LockedColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Depr_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Depr_AccountColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Depr Account' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Depr_AccountColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Depr() As Double
            Get
                Try 
                    ' Depr is a binary Double, so a value such as 0.1 is held as the nearest
                    ' representable number, not exactly. An equality test against a computed
                    ' figure can fail where a comparison within a small tolerance succeeds.
                    Return CType(Me(Me.tableChart_of_Accounts3.DeprColumn),Double)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Depr' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter stores any Double as given, including negative numbers, NaN or
                ' infinity. No range check happens in this class.
                Me(Me.tableChart_of_Accounts3.DeprColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Comment_1 and Comment_2 are separate free-text columns. Neither getter falls back to the
        ''' other when one of them is DBNull.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Comment_1() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Comment_1Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Comment 1' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Comment_1Column) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Comment_2() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Comment_2Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Comment 2' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Comment_2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Allow_FC and FC_Code are independent columns; writing one leaves the other untouched.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Allow_FC() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Allow_FCColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Allow FC' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing False to Allow_FC stores False; it never turns the column back into
                ' DBNull.
                Me(Me.tableChart_of_Accounts3.Allow_FCColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property FC_Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.FC_CodeColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'FC Code' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.FC_CodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Default_Group, Sett_Account and Cost_Center each throw on DBNull like the rest. Rows
        ''' that leave them empty must be tested before any of them is read.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Default_Group() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Default_GroupColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Default Group' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Default_GroupColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Sett_Account() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Sett_AccountColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Sett Account' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Sett_AccountColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Cost_Center() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Cost_CenterColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Cost Center' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Cost_CenterColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CC_Needed, CC_Fixed and CC_Not_Allowed are separate columns, each read and written on
        ''' its own. Nothing in this row keeps them consistent with one another, and the same holds
        ''' for the three CO flags below.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CC_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CC_NeededColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'CC Needed' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CC_NeededColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CC_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CC_FixedColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'CC Fixed' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CC_FixedColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CC_Not_AllowedColumn),Boolean)
                Catch e As System.InvalidCastException
                    ' The continuation joins the message to an empty literal, so the resulting
                    ' text matches the single-literal form used by the other getters.
                    Throw New System.Data.StrongTypingException("The value for column 'CC Not Allowed' in table 'Chart of Accounts3' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CC_Not_AllowedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Cost_Object is read and written on its own. Nothing links it to the CO flags or to
        ''' Cost_Center.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Cost_Object() As String
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.Cost_ObjectColumn),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Cost Object' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.Cost_ObjectColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CO_Needed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CO_NeededColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'CO Needed' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableChart_of_Accounts3.CO_NeededColumn) = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CO_Fixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableChart_of_Accounts3.CO_FixedColumn),Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'CO Fixed' in table 'Chart of Accounts3' is DBNull.", e)
                End Try
            End Get
            Set
                ' This setter, like all the others here, writes straight into the row. Type
                ' conversion, constraint checks and change events are left to the table.
                Me(Me.tableChart_of_Accounts3.CO_FixedColumn) = value
            End Set
        End Property

    End Class

End Class
