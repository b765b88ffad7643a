' Holds strongly typed row classes for a DataSet: a fragment of MLGMatrixSubRow with null helpers
' for its matrix code, description and amount columns, and MLG001Row, which exposes each MLG001
' column as a typed property. Each row reaches its columns through a typed table reference, and
' every accessor reads or writes the row's own indexer with the DataColumn object taken from that
' table. Every MLG001Row getter except Chanum turns a failed cast into a StrongTypingException, so
' callers check the matching IsXxxNull method before reading a column that may be empty. The
' SetXxxNull methods write DBNull into the column.
Partial Class GLXSD
    Inherits DataSet

    Partial Public Class MLGMatrixSubRow
        Inherits DataRow

        ''' <summary>
        ''' Clears the matrix code by storing DBNull in the field. The row stays in its table and
        ''' only that one column becomes empty.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetMatrixCodeNull()
            ' Convert.DBNull is the same singleton as DBNull.Value. Writing it through the indexer
            ' is a normal column change, so the table's ColumnChanging and ColumnChanged events
            ' fire and the row state moves to Modified like any other edit.
            Me(Me.tableMLGMatrixSub.MatrixCodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Lets callers test the description before reading it. After SetMatrixDescNull this
        ''' returns True until a real value is stored again.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsMatrixDescNull() As Boolean
            ' DataRow.IsNull with a DataColumn argument tests the current version of the field for
            ' DBNull. It looks the column up on the cached table field, not by name, so a renamed
            ' column still resolves.
            Return Me.IsNull(Me.tableMLGMatrixSub.MatrixDescColumn)
        End Function

        ''' <summary>
        ''' The counterpart of IsMatrixDescNull. After this call that check returns True.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetMatrixDescNull()
            Me(Me.tableMLGMatrixSub.MatrixDescColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Test the amount with this before using it in arithmetic. A DBNull amount cannot be
        ''' treated as zero.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsMatrixAmountNull() As Boolean
            Return Me.IsNull(Me.tableMLGMatrixSub.MatrixAmountColumn)
        End Function

        ''' <summary>
        ''' Empties the amount field. This is not the same as zero: after the call
        ''' IsMatrixAmountNull returns True, while storing 0 would leave it False.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetMatrixAmountNull()
            Me(Me.tableMLGMatrixSub.MatrixAmountColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class MLG001Row
        Inherits DataRow

        ''' <summary>
        ''' Friend, so only code in this assembly can build rows. DataTable.NewRow and the table's
        ''' row-creation path supply the DataRowBuilder that ties the new row to its table.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As DataRowBuilder)
            ' The base constructor must run first. It attaches the row to the table that the
            ' builder describes, and Me.Table is not set before that.
            MyBase.New(rb)
            ' Caches the owning table as MLG001DataTable so the accessors below can use its typed
            ' column properties. If the row were built for a table of another type, this CType
            ' would throw InvalidCastException during construction.
            Me.tableMLG001 = CType(Me.Table, MLG001DataTable)
        End Sub

        ''' <summary>
        ''' Chanum is the only accessor here with no matching IsNull or SetNull pair, and the only
        ''' getter with no Try block.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chanum() As String
            Get
                ' No Try wraps this cast. If the field holds DBNull, CType to String raises a
                ' plain InvalidCastException rather than the StrongTypingException the other
                ' getters produce.
                Return CType(Me(Me.tableMLG001.ChanumColumn), String)
            End Get
            Set(ByVal Value As String)
                ' Writes straight into the field with no checks. Any length or uniqueness rules
                ' set on the column are enforced by the DataColumn itself when the value is
                ' stored.
                Me(Me.tableMLG001.ChanumColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Read IsChatextNull first when the column may be empty. The getter cannot return Nothing
        ''' for a DBNull field.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chatext() As String
            Get
                ' VB CType from Object to String throws InvalidCastException when the boxed value
                ' is DBNull. The Try turns that case into a clearer exception.
                Try
                    Return CType(Me(Me.tableMLG001.ChatextColumn), String)
                Catch e As InvalidCastException
                    ' The message names both the column and the table. The original cast error is
                    ' kept as the inner exception so the stack trace is not lost.
                    Throw New StrongTypingException("The value for column 'Chatext' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChatextColumn) = Value
            End Set
        End Property

        <DebuggerNonUserCodeAttribute()> _
        Public Property ChaType() As String
            Get
                ' Same DBNull guard as Chatext. Check IsChaTypeNull before reading.
                Try
                    Return CType(Me(Me.tableMLG001.ChaTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ChaType' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChaTypeColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' A Double column. For example, a stored 12.5 comes back as 12.5, but an empty field
        ''' throws instead of returning 0.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chadeprp() As Double
            Get
                Try
                    ' CType on a boxed Double just unboxes it. DBNull cannot be converted to
                    ' Double, which is what sends control to the Catch.
                    Return CType(Me(Me.tableMLG001.ChadeprpColumn), Double)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chadeprp' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Double)
                ' The Double is boxed and stored. To make the field empty, call SetChadeprpNull
                ' rather than writing 0.
                Me(Me.tableMLG001.ChadeprpColumn) = Value
            End Set
        End Property

        <DebuggerNonUserCodeAttribute()> _
        Public Property Chanumdep() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChanumdepColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chanumdep' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChanumdepColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' A Boolean property cannot express "not set". An empty Chalock field throws, so use
        ''' IsChalockNull to tell False apart from no value.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chalock() As Boolean
            Get
                Try
                    ' Unboxes the stored Boolean. A DBNull field fails this cast and is rethrown
                    ' as StrongTypingException.
                    Return CType(Me(Me.tableMLG001.ChalockColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chalock' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.ChalockColumn) = Value
            End Set
        End Property

        <DebuggerNonUserCodeAttribute()> _
        Public Property Chacomm1() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Chacomm1Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chacomm1' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Chacomm1Column) = Value
            End Set
        End Property

        <DebuggerNonUserCodeAttribute()> _
        Public Property Chacomm2() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Chacomm2Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chacomm2' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Chacomm2Column) = Value
            End Set
        End Property

        ''' <summary>
        ''' The column name contains a space ("Date Entered", as the message shows). The property
        ''' name uses an underscore in its place.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Date_Entered() As Date
            Get
                Try
                    ' CType to Date unboxes a stored DateTime. An empty date throws, so test
                    ' IsDate_EnteredNull before reading.
                    Return CType(Me(Me.tableMLG001.Date_EnteredColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Date Entered' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                ' Stores the full Date value, including its time part. Nothing here truncates it
                ' to the day.
                Me(Me.tableMLG001.Date_EnteredColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as the other String columns. The message uses the column's spaced name
        ''' "Entered By".
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Entered_By() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Entered_ByColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Entered By' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Entered_ByColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Paired with Date_Entered. Each date is read, written and cleared on its own, and nothing
        ''' here keeps the two in step.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Date_Updated() As Date
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Date_UpdatedColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Date Updated' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(Me.tableMLG001.Date_UpdatedColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Paired with Entered_By. Setting one of these fields does not touch any other column.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Updated_By() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Updated_ByColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Updated By' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Updated_ByColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Read IsChaAllowFCNull first, because an empty field throws instead of returning False.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property ChaAllowFC() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChaAllowFCColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ChaAllowFC' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.ChaAllowFCColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' A String column with the standard DBNull-to-StrongTypingException guard.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property ChaFCCode() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChaFCCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ChaFCCode' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChaFCCodeColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guarded String accessor. Check IsChaDefaultGrpNull before reading an empty value.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property ChaDefaultGrp() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChaDefaultGrpColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ChaDefaultGrp' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChaDefaultGrpColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guarded String accessor. Clear the field with SetChaSettAcctNull instead of
        ''' assigning Nothing.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property ChaSettAcct() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChaSettAcctColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ChaSettAcct' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChaSettAcctColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guarded String accessor, paired with IsChavatcatNull and SetChavatcatNull.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chavatcat() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChavatcatColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chavatcat' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChavatcatColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' A Short column, so stored values must fit in -32768 to 32767. A DBNull field throws
        ''' rather than returning 0.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Category() As Short
            Get
                Try
                    ' Unboxes the stored Int16. An empty field makes the cast fail, and it is
                    ' rethrown as StrongTypingException.
                    Return CType(Me(Me.tableMLG001.CategoryColumn), Short)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Category' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Short)
                Me(Me.tableMLG001.CategoryColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The column is named "Cost Center" with a space. The accessors refer to it through
        ''' Cost_CenterColumn, never by that string.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Cost_Center() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Cost_CenterColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Cost Center' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Cost_CenterColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' This flag and the two that follow are three separate Boolean columns. Nothing in this
        ''' class stops more than one of them from being True at the same time.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CC_Needed() As Boolean
            Get
                Try
                    ' Unboxes the flag. Any of the three can be DBNull on its own, and reading an
                    ' empty one throws.
                    Return CType(Me(Me.tableMLG001.CC_NeededColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CC Needed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CC_NeededColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Second of the three cost-center flags. It uses the same guarded Boolean read.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CC_Fixed() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.CC_FixedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CC Fixed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CC_FixedColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Third cost-center flag. Test IsCC_Not_AllowedNull before reading, because an empty field
        ''' throws.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CC_Not_Allowed() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.CC_Not_AllowedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CC Not Allowed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CC_Not_AllowedColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The cost-object accessors mirror the cost-center ones: one String value plus three
        ''' separate Boolean flags.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Cost_Object() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Cost_ObjectColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Cost Object' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.Cost_ObjectColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Reading an empty flag throws, so check for DBNull before relying on False.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CO_Needed() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.CO_NeededColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CO Needed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CO_NeededColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guarded Boolean read as CO_Needed.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CO_Fixed() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.CO_FixedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CO Fixed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CO_FixedColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Same guarded Boolean read as CO_Needed.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property CO_Not_Allowed() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.CO_Not_AllowedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'CO Not Allowed' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.CO_Not_AllowedColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean column. Reading it when the field is DBNull throws StrongTypingException.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Skip_Flag() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.Skip_FlagColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Skip Flag' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.Skip_FlagColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' String column read through the same DBNull guard as the other text columns.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Chagroup() As String
            Get
                Try
                    Return CType(Me(Me.tableMLG001.ChagroupColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Chagroup' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableMLG001.ChagroupColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Keep the property name as spelled. It is bound to TranscientColumn and to the column
        ''' name in the exception message.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Transcient() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.TranscientColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Transcient' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.TranscientColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Date column. An empty value throws on read, so callers that allow "no date" must test
        ''' the field for DBNull first.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property LockedUntil() As Date
            Get
                Try
                    Return CType(Me(Me.tableMLG001.LockedUntilColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'LockedUntil' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(Me.tableMLG001.LockedUntilColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean column whose getter rethrows a DBNull cast failure as StrongTypingException.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Property Bruttogewinn() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableMLG001.BruttogewinnColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'Bruttogewinn' in table 'MLG001' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableMLG001.BruttogewinnColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Guard for the Chatext getter. It returns True exactly when reading Chatext would throw.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChatextNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChatextColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChatextNull()
            ' Stores DBNull. Afterwards IsChatextNull returns True and the Chatext getter throws
            ' until a new value is set.
            Me(Me.tableMLG001.ChatextColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChaTypeNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChaTypeColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChaTypeNull()
            Me(Me.tableMLG001.ChaTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Call this before reading Chadeprp. A DBNull Double cannot be read as 0.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChadeprpNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChadeprpColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChadeprpNull()
            ' Makes the numeric field empty, which is different from storing 0.0. A later
            ' IsChadeprpNull returns True.
            Me(Me.tableMLG001.ChadeprpColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChanumdepNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChanumdepColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChanumdepNull()
            Me(Me.tableMLG001.ChanumdepColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Tells an empty lock flag apart from a stored False.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChalockNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChalockColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChalockNull()
            ' Clears the flag. After this the Chalock getter throws, so readers must call
            ' IsChalockNull first.
            Me(Me.tableMLG001.ChalockColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChacomm1Null() As Boolean
            Return Me.IsNull(Me.tableMLG001.Chacomm1Column)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChacomm1Null()
            Me(Me.tableMLG001.Chacomm1Column) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChacomm2Null() As Boolean
            Return Me.IsNull(Me.tableMLG001.Chacomm2Column)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChacomm2Null()
            Me(Me.tableMLG001.Chacomm2Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Test this before reading Date_Entered, because the getter has no default date for
        ''' DBNull.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsDate_EnteredNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Date_EnteredColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetDate_EnteredNull()
            ' Clears the entry date. Date_Updated and the other columns keep their values.
            Me(Me.tableMLG001.Date_EnteredColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsEntered_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Entered_ByColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetEntered_ByNull()
            Me(Me.tableMLG001.Entered_ByColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsDate_UpdatedNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Date_UpdatedColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetDate_UpdatedNull()
            Me(Me.tableMLG001.Date_UpdatedColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsUpdated_ByNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Updated_ByColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetUpdated_ByNull()
            Me(Me.tableMLG001.Updated_ByColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guard for ChaAllowFC. It returns True when reading that property would throw.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChaAllowFCNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChaAllowFCColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChaAllowFCNull()
            Me(Me.tableMLG001.ChaAllowFCColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChaFCCodeNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChaFCCodeColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChaFCCodeNull()
            Me(Me.tableMLG001.ChaFCCodeColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChaDefaultGrpNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChaDefaultGrpColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChaDefaultGrpNull()
            Me(Me.tableMLG001.ChaDefaultGrpColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChaSettAcctNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChaSettAcctColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChaSettAcctNull()
            Me(Me.tableMLG001.ChaSettAcctColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsChavatcatNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.ChavatcatColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetChavatcatNull()
            Me(Me.tableMLG001.ChavatcatColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guard for Category. When it returns False, the stored Short can be read safely.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsCategoryNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CategoryColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetCategoryNull()
            ' Empties Category, which is not the same as storing 0. After this call IsCategoryNull
            ' returns True.
            Me(Me.tableMLG001.CategoryColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsCost_CenterNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.Cost_CenterColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetCost_CenterNull()
            Me(Me.tableMLG001.Cost_CenterColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The three cost-center flag checks are independent. Any one of them can report DBNull
        ''' while the others hold values.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_NeededNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CC_NeededColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetCC_NeededNull()
            ' Clears only the CC Needed flag. CC Fixed and CC Not Allowed are left as they are.
            Me(Me.tableMLG001.CC_NeededColumn) = System.Convert.DBNull
        End Sub

        <DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_FixedNull() As Boolean
            Return Me.IsNull(Me.tableMLG001.CC_FixedColumn)
        End Function

        <DebuggerNonUserCodeAttribute()> _
        Public Sub SetCC_FixedNull()
            Me(Me.tableMLG001.CC_FixedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The last of the three cost-center flag checks. A True result means the CC_Not_Allowed
        ''' getter would throw.
        ''' </summary>
        <DebuggerNonUserCodeAttribute()> _
        Public Function IsCC_Not_AllowedNull() As Boolean
            ' Looks up the column through the cached table like the other checks. If that
            ' reference were Nothing, this would fail with a NullReferenceException rather than
            ' return False.
            Return Me.IsNull(Me.tableMLG001.CC_Not_AllowedColumn)
        End Function

    End Class

End Class
