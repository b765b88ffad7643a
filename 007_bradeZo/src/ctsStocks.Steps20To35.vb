' Upgrades the stock database schema, steps 20 to 35, one CheckNN function per step. Each function
' looks up rows in two in-memory schema tables and sends DDL through BLLDF.ExecuteSQL only when
' the rows show a column, column width or index is missing. SchemaTableT is queried by TABLE_NAME,
' COLUMN_NAME, DATA_TYPE and CHARACTER_MAXIMUM_LENGTH, and SchemaTable by INDEX_NAME and
' TABLE_NAME. g_nDatabaseType picks the SQL dialect: 0 builds Access/Jet DDL (TEXT, Memo, DOUBLE,
' ADD COLUMN) and 1 builds SQL Server DDL (dbo., NVARCHAR, NTEXT, NONCLUSTERED ... ON [PRIMARY]).
' Each check returns True when it finishes, even when its table is absent, and False when an
' exception is caught. Check34 indexes the PodPos column that Check33 adds, so Check33 must run
' first.
Imports System.Math
Imports vallaTro
Imports quanoNex
Imports ixleNia
Imports calsaVel


Partial Public Class ctsStocks



#Region "Unit Codes"
    ''' <summary>
    ''' Narrows Description1, Description2 and Description3 on Units to five characters. Only the
    ''' recorded width of Description1 decides whether all three are altered. This is the only check
    ''' here that tells the user about a failure; it shows a message box before returning False.
    ''' </summary>
    Private Function Check20() As Boolean
        Dim sSQL As String = String.Empty
        Dim nLength As Short
        Dim dvUnitCodes As DataView = Nothing
        Dim bDType As Boolean = False
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sCname As String = String.Empty

        Try
            ' The whole step is skipped, still returning True, when Units has no rows in the
            ' column schema.
            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = 'Units'")
            If rowsT.Length > 0 Then


                sTname = "Units"

                ' If Description1 has no schema row, nLength keeps its Short default of 0, and 0
                ' counts as "not 5" below.
                rowsT = SchemaTableT.Select("TABLE_NAME = 'Units' AND COLUMN_NAME = 'Description1'")
                If rowsT.Length > 0 Then ' Get Exuiting length of the Text field
                    nLength = CType(rowsT(0)("CHARACTER_MAXIMUM_LENGTH"), Short)
                End If

                ' Any width other than exactly 5 triggers the change, whether the column is wider
                ' or narrower. For example, a recorded width of 30 gives 30 <> 5, so all three
                ' columns are altered down to 5.
                bDType = (nLength <> 5)

                ' sTranNo is set to each column name before its ALTER, so if one statement throws,
                ' the Catch block can report which column was being changed.
                If bDType Then
                    sTranNo = "Description1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE Units ALTER COLUMN [" & sTranNo & "] TEXT(5);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.Units ALTER COLUMN [" & sTranNo & "] [NVARCHAR](5)"
                    End If
                    ' The three ALTERs run one after another with no transaction around them. If
                    ' the second one throws, Description1 has already been narrowed and
                    ' Description3 is left untouched.
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTranNo = "Description2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE Units ALTER COLUMN [" & sTranNo & "] TEXT(5);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.Units ALTER COLUMN [" & sTranNo & "] [NVARCHAR](5)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTranNo = "Description3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE Units ALTER COLUMN [" & sTranNo & "] TEXT(5);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.Units ALTER COLUMN [" & sTranNo & "] [NVARCHAR](5)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)


                End If

            End If
            ' A table that is absent and a width that is already 5 both end here with True and no
            ' DDL sent.
            Check20 = True
            Exit Function

        Catch ex As Exception
            ' this is used below in the Catch statement
            Dim sTmp As String ' general variable
            Dim sMsg As String ' general variable


            ' Builds the error text from message 128 and adds a labelled line for each context
            ' variable that is non-empty. On a failed ALTER, sTname is "Units" and sTranNo holds
            ' the column that failed.
            sMsg = g_Messages.ShowMessage(128)
            If Len(sTmp) Then
                sMsg = sMsg & vbCrLf & g_Messages.ShowMessage(129) & ": " & sTmp
            End If
            If Len(sCname) Then
                sMsg = sMsg & vbCrLf & g_Messages.ShowMessage(130) & ": " & sCname
            End If
            If Len(sTname) Then
                sMsg = sMsg & vbCrLf & g_Messages.ShowMessage(131) & ": " & sTname
            End If
            If Len(sTranNo) Then
                sMsg = sMsg & vbCrLf & g_Messages.ShowMessage(132) & ": " & sTranNo
            End If
            ' After the message box, control falls through to End Function without setting
            ' Check20, so the function returns False.
            MsgBox(sMsg, MsgBoxStyle.Exclamation, CType(globalvars, innVersions).g_sAppTitle)

        End Try

    End Function
#End Region
#Region " Add IRSCaption to MLI004 "

    ''' <summary>
    ''' Adds the TranBalance column to MLI004 if it is missing, then adds the TranDateKey index on
    ''' (TranItemNumber, TranDate) if no index of that name is recorded. Every exception is
    ''' swallowed, so a failure only shows as a False return.
    ''' </summary>
    Private Function Check21() As Boolean

        Dim sTNum As String = "14"

        Try

            Dim sTdesc As String = "MLI004"
            Dim sTname As String = ""
            Dim sTranNo As String = ""
            Dim sCname As String = ""
            Dim sSQL As String = ""
            Dim sTmp As String = ""

            ' A missing MLI004 skips both the column step and the index step.
            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                ' The column is added only when no schema row exists for it. A Jet DOUBLE and a
                ' SQL Server FLOAT both hold a double-precision number.
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'TranBalance'")
                If rowsT.Length <= 0 Then
                    sTranNo = "TranBalance"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI004 ADD COLUMN [" & sTranNo & "] DOUBLE;"
                    Else
                        sSQL = "ALTER TABLE MLI004 ADD [" & sTranNo & "] [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                sTmp = "Adding Index"
                sTranNo = "TranDateKey"
                ' The index lookup sits in its own Try, so an exception from the Select does not
                ' abort the step. Execution continues to the existence test below.
                Try
                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sTranNo & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception
                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                ' Index existence is judged by name alone. An index with different columns but the
                ' same name TranDateKey counts as present and is not recreated.
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX TranDateKey on MLI004 (TranItemNumber,TranDate) "
                    Else
                        ' ON [PRIMARY] places the SQL Server index on the primary filegroup. The
                        ' Jet form has no filegroup clause.
                        sSQL = "CREATE NONCLUSTERED INDEX TranDateKey ON MLI004 (TranItemNumber,TranDate) ON [PRIMARY] "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            ' Reached only if every statement above succeeded. An exception jumps to the empty
            ' Catch and leaves the return value at False.
            Check21 = True
            Exit Function

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region " Add Setdesc1 to MLI011 "

    ''' <summary>
    ''' Adds Setdesc1 to MLI011 as 30-character text when the column schema has no row for it. No
    ''' width is checked for an existing column.
    ''' </summary>
    Private Function Check22() As Boolean
        Dim sTNum As String
        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False

        Try

            sTNum = "22"

            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = String.Empty


            Dim sTdesc As String = "MLI011"
            Dim sCname As String = String.Empty

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Setdesc1'")
                ' bDType is True only when the column is absent, so re-running the step on a table
                ' that already has Setdesc1 sends no DDL.
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "Setdesc1"
                    ' The Jet branch needs ADD COLUMN, while the SQL Server branch uses plain ADD
                    ' with a dbo. qualifier.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI011 ADD COLUMN [" & sTranNo & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI011 ADD [" & sTranNo & "] [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If
            Check22 = True
            Exit Function

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region " Changed artgroup type to text(10) on MLI007 "


    ''' <summary>
    ''' Converts Grpnum on MLI007 to 10-character text unless it is already text of at least 10 characters, then ensures
    ''' the GrpnumKey index.
    ''' </summary>
    Public Function Check23() As Boolean

        ' Converts Grpnum on MLI007 to 10-character text when its recorded data type is not 130 or
        ' its recorded width is under 10. It then creates the unique GrpnumKey index if no index
        ' of that name is recorded.
        Dim dvSchemaT As DataView = Nothing   'Also called stucture table
        Dim bDType As Boolean = False
        Dim nDType As Integer
        Try

            Dim sTNum As String = "23"
            Dim sTdesc As String = String.Empty


            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty


            sTdesc = "MLI007"
            Dim sCname As String = ""

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                Dim nLength As Integer = 0
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Grpnum'")
                If rowsT.Length > 0 Then
                    nDType = CType(rowsT(0)("DATA_TYPE"), Integer)
                    ' Long or non-text columns can have a DBNull width. In that case nLength stays
                    ' 0, which is below 10.
                    If Not IsDBNull(rowsT(0)("CHARACTER_MAXIMUM_LENGTH")) Then
                        nLength = CType(rowsT(0)("CHARACTER_MAXIMUM_LENGTH"), Integer)
                    End If
                End If

                ' Worked case: DATA_TYPE 130 with width 1 gives False OrElse (1 < 10) = True, so
                ' the column is altered. DATA_TYPE 130 with width 20 gives False OrElse False, so
                ' nothing changes. If Grpnum has no schema row, nDType keeps its default 0, which
                ' makes the condition True.
                bDType = (nDType <> 130) OrElse (nLength < 10)

                If bDType Then

                    'Changing Artgroup datatype from text(1) to text(10)

                    sTranNo = "Grpnum"
                    ' Jet TEXT(10) and SQL Server NVARCHAR(10) both make a 10-character text
                    ' column. Existing values longer than 10 characters would not fit.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI007 ALTER COLUMN [" & sTranNo & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI007 ALTER COLUMN [" & sTranNo & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                sTmp = "Adding Index"
                sTranNo = "GrpnumKey"
                ' If this Select throws, the index test below works on whatever rowsT already
                ' holds.
                Try
                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sTranNo & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception
                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then
                        ' Jet's WITH PRIMARY makes GrpnumKey the table's primary key. Both
                        ' variants are UNIQUE, so duplicate Grpnum values make the CREATE throw,
                        ' and the step returns False.
                        sSQL = "CREATE UNIQUE INDEX GrpnumKey on MLI007 (Grpnum) WITH PRIMARY "
                    Else
                        sSQL = "CREATE UNIQUE NONCLUSTERED INDEX GrpnumKey ON MLI007 (Grpnum) ON [PRIMARY] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)


                End If
            End If

            Check23 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Add Descriptions to Shipment Codes "

    ''' <summary>
    ''' Adds Description2 and Description3 (50-character text) to the "Shipment Codes" table, each
    ''' only if its own schema row is missing. It then adds a non-unique ShipmentKey index on
    ''' Description if that index name is not recorded.
    ''' </summary>
    Public Function Check24() As Boolean

        Dim dvSchemaT As DataView = Nothing   'Also called stucture table
        Dim bDType As Boolean = False

        Try

            Dim sTNum As String = "24"
            Dim sTdesc As String = String.Empty


            Dim sTname As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty
            Dim sCnt As String = String.Empty


            ' The table name contains a space, which is why every statement below wraps it in
            ' square brackets.
            sTdesc = "Shipment Codes"
            sCnt = ""

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                ' Unlike Check20, the two columns are tested one by one, so a table that already
                ' has Description2 still gets Description3 if it lacks it.
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Description2'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sCnt = "Description2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTdesc & "] ADD COLUMN [" & sCnt & "] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTdesc & "] ADD [" & sCnt & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Description3'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sCnt = "Description3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTdesc & "] ADD COLUMN [" & sCnt & "] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTdesc & "] ADD [" & sCnt & "] [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' Unlike the other checks, sCnt holds the index name here instead of sTranNo.
                sCnt = "ShipmentKey"
                Try

                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sCnt & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception

                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then

                        ' The indexed Description column is neither added nor checked in this
                        ' step; its presence is assumed.
                        sSQL = "CREATE INDEX ShipmentKey on [" & sTdesc & "] (Description)"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX ShipmentKey ON [" & sTdesc & "] (Description) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)


                End If

            End If
            Check24 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Changed Artgroup type to text(10) on MLI001 "


    ''' <summary>
    ''' Widens Artgroup on MLI001 to 10-character text under the same rule as Check23. It then adds
    ''' a non-unique ArtgroupKey index, so unlike GrpnumKey, duplicate Artgroup values are allowed.
    ''' </summary>
    Public Function Check25() As Boolean

        Dim dvSchemaT As DataView = Nothing   'Also called stucture table
        Dim bDType As Boolean = False
        Dim nDType As Integer
        Try

            Dim sTNum As String = "25"
            Dim sTdesc As String = String.Empty
            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty


            sTdesc = "MLI001"
            Dim sCname As String = ""


            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                Dim nLength As Integer = 0
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Artgroup'")
                If rowsT.Length > 0 Then
                    nDType = CType(rowsT(0)("DATA_TYPE"), Integer)
                    If Not IsDBNull(rowsT(0)("CHARACTER_MAXIMUM_LENGTH")) Then
                        nLength = CType(rowsT(0)("CHARACTER_MAXIMUM_LENGTH"), Integer)
                    End If
                End If

                ' Worked case: DATA_TYPE 130 with width 1 gives True and the column is altered;
                ' DATA_TYPE 130 with width 10 gives False and nothing changes. A type other than
                ' 130 forces the ALTER whatever the width.
                bDType = (nDType <> 130) OrElse (nLength < 10)

                If bDType Then

                    'Changing Artgroup datatype from text(1) to text(10)

                    sTranNo = "Artgroup"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ALTER COLUMN [" & sTranNo & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sTranNo & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' The index step runs whether or not the column was just altered, as long as
                ' MLI001 exists.
                sTranNo = "ArtgroupKey"
                Try
                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sTranNo & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception
                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX ArtgroupKey on MLI001 (Artgroup)"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX ArtgroupKey ON MLI001 (Artgroup) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)


                End If
            End If

            Check25 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Changed Datatype of Artdesl1ex,Artdesl2ex and Artdesl3ex Field from Text(20) to Memo on Table MLI001"
    ''' <summary>
    ''' Converts Artdesl1ex, Artdesl2ex and Artdesl3ex on MLI001 to long text, Memo under Jet and
    ''' NTEXT under SQL Server. The decision rests on how Artdesl1ex is recorded.
    ''' </summary>
    Public Function Check26() As Boolean

        Dim dvSchemaT As DataView = Nothing 'also called Structure table
        Dim bDType As Boolean = False
        Dim nDType As Integer

        Try
            Dim sTNum As String = "26"
            Dim sTdesc As String = String.Empty
            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty

            sTdesc = "MLI001"

            Dim sCname As String = ""
            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")

            If rowsT.Length > 0 Then

                Dim nLength As Integer = 0
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Artdesl1ex'")
                If rowsT.Length > 0 Then
                    ' Only Artdesl1ex's type and length decide; Artdesl2ex and Artdesl3ex are
                    ' converted along with it whenever it is not already a long text column.
                    nDType = CType(rowsT(0)("DATA_TYPE"), Integer)
                    If Not IsDBNull(rowsT(0)("CHARACTER_MAXIMUM_LENGTH")) Then
                        nLength = CType(rowsT(0)("CHARACTER_MAXIMUM_LENGTH"), Integer)
                    End If
                End If
                ' A width of 0 (DBNull, or no schema row) never counts as short. Worked cases:
                ' type 130 with width 20 gives True and converts; type 130 with width 255 gives
                ' False; type 130 with no width gives False and no change.
                bDType = (nDType <> 130) OrElse (nLength > 0 AndAlso nLength <= 20)
                If bDType Then
                    'Changing Artdesl1ex,Artdesl2ex,Artdesl3ex datatype from TEXT(20) to MEMO(255)
                    sTmp = "Checking DATATYPE"
                    sTranNo = "Artdesl1ex"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ALTER COLUMN [" & sTranNo & "] Memo;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sTranNo & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTranNo = "Artdesl2ex"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ALTER COLUMN [" & sTranNo & "] Memo;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sTranNo & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sTranNo = "Artdesl3ex"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI001 ALTER COLUMN [" & sTranNo & "] Memo;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ALTER COLUMN [" & sTranNo & "] [NTEXT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If
            Check26 = True
            Exit Function
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Add Index to MLI004 "

    ''' <summary>
    ''' Adds a non-unique TranItemNumberKey index on MLI004 (TranItemNumber, TranNumber) when no
    ''' index of that name is recorded for the table.
    ''' </summary>
    Public Function Check27() As Boolean

        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Try

            Dim sTNum As String = "27"

            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty


            Dim sTdesc As String = "MLI004"
            Dim sCname As String = ""

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                sTmp = "Adding Index"

                sTranNo = "TranItemNumberKey"
                Try

                    ' SchemaTable is filtered by both index name and table name, so an index with
                    ' the same name on another table does not count.
                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sTranNo & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception

                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then

                        ' TranItemNumber leads this index as it does TranDateKey from Check21; the
                        ' two differ only in their second column.
                        sSQL = "CREATE INDEX TranItemNumberKey on MLI004 (TranItemNumber,TranNumber)"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX TranItemNumberKey ON MLI004 (TranItemNumber,TranNumber) ON [PRIMARY]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                End If

            End If

            Check27 = True
            Exit Function

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region " Add Podordlinetotal field to table MLI003 "

    ''' <summary>
    ''' Adds a double-precision Podordlinetotal column to MLI003 when it is missing. Existing rows
    ''' are not given a value.
    ''' </summary>
    Private Function Check28() As Boolean
        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty
        Try

            sTNum = "28"
            sTdesc = "MLI003"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Podordlinetotal'")
                ' Presence of the column name alone decides; the type of an existing column is not
                ' checked.
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "Podordlinetotal"
                    If g_nDatabaseType = 0 Then

                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sTranNo & "] DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ADD [" & sTranNo & "] [FLOAT]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Check28 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Add Schedule field to table MLI003 "
    ''' <summary>
    ''' Adds a Schedule date/time column to MLI003 when the column schema has no row for it.
    ''' </summary>
    Private Function Check29() As Boolean

        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty

        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty
        Try

            sTNum = "29"
            sTdesc = "MLI003"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Schedule'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "Schedule"
                    If g_nDatabaseType = 0 Then

                        ' DATETIME has the same spelling in both dialects; only the ADD COLUMN
                        ' form and the dbo. prefix differ.
                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sTranNo & "] DATETIME;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ADD [" & sTranNo & "] DATETIME"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Check29 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Add PTWeeks field to table MLI001 "
    ''' <summary>
    ''' Adds a double-precision PTWeeks column to MLI001 when it is missing. The same existence test
    ''' as the other add-column steps makes a repeat run send no DDL.
    ''' </summary>
    Private Function Check30() As Boolean

        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty

        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty
        Try

            sTNum = "30"
            sTdesc = "MLI001"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'PTWeeks'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "PTWeeks"
                    If g_nDatabaseType = 0 Then

                        sSQL = "ALTER TABLE MLI001 ADD COLUMN [" & sTranNo & "] DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI001 ADD [" & sTranNo & "] [FLOAT]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                End If
            End If

            Check30 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function
#End Region


#Region " Add PohbForCurr field to table MLI002 "
    ''' <summary>
    ''' Adds a PohbForCurr bit flag to MLI002 when it is missing.
    ''' </summary>
    Private Function Check31() As Boolean
        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty

        Try

            sTNum = "31"
            sTdesc = "MLI002"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'PohbForCurr'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "PohbForCurr"
                    If g_nDatabaseType = 0 Then
                        ' The Jet variant allows NULL, so existing rows may hold NULL rather than
                        ' 0.
                        sSQL = "ALTER TABLE MLI002 ADD COLUMN [" & sTranNo & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' The SQL Server variant is NOT NULL with DEFAULT 0, which fills existing
                        ' rows with 0 when the column is added.
                        sSQL = "ALTER TABLE dbo.MLI002 ADD [" & sTranNo & "] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Check31 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function

#End Region

#Region " Add Podforordlinetotal field to table MLI003 "
    ''' <summary>
    ''' Adds a double-precision Podforordlinetotal column to MLI003 when it is missing. This is a
    ''' different column from Podordlinetotal in Check28.
    ''' </summary>
    Private Function Check32() As Boolean
        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty
        Try

            sTNum = "32"
            sTdesc = "MLI003"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'Podforordlinetotal'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "Podforordlinetotal"
                    If g_nDatabaseType = 0 Then

                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sTranNo & "] DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ADD [" & sTranNo & "] [FLOAT]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                End If
            End If

            Check32 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function
#End Region

#Region " Add Podfreetext and PodPos field to table MLI003 "
    ''' <summary>
    ''' Adds PodPos, a small integer, and Podfreetext, a bit flag, to MLI003. Both are added
    ''' together, and only when PodPos is missing.
    ''' </summary>
    Private Function Check33() As Boolean
        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Dim sTNum As String
        Dim sTname As String = String.Empty
        Dim sTranNo As String = String.Empty
        Dim sSQL As String = String.Empty
        Dim sTmp As String = String.Empty
        Dim sTdesc As String = String.Empty

        Dim sCname As String = String.Empty
        Try

            sTNum = "33"
            sTdesc = "MLI003"

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                ' Only PodPos's presence is tested. A table that already has PodPos but lacks
                ' Podfreetext does not get Podfreetext from this step.
                rowsT = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "' AND COLUMN_NAME = 'PodPos'")
                bDType = (rowsT.Length <= 0)

                If bDType Then

                    sTranNo = "PodPos"
                    If g_nDatabaseType = 0 Then

                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sTranNo & "] SHORT;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ADD [" & sTranNo & "] [SMALLINT]"
                    End If


                    BLLDF.ExecuteSQL(1, sSQL)

                    ' If adding PodPos succeeded but this statement throws, PodPos stays added and
                    ' the step returns False. A rerun then sees PodPos and skips Podfreetext.
                    sTranNo = "Podfreetext"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLI003 ADD COLUMN [" & sTranNo & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.MLI003 ADD [" & sTranNo & "] [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Check33 = True
            Exit Function


        Catch ex As Exception

        End Try
    End Function

#End Region

#Region " Add Index Podnumposkey to MLI003 "

    ''' <summary>
    ''' Adds a non-unique Podnumposkey index on MLI003 (Podnum, PodPos). Check33 must already have
    ''' added PodPos, otherwise the CREATE throws and the step returns False.
    ''' </summary>
    Public Function Check34() As Boolean

        Dim dvSchemaT As DataView = Nothing   'also called Structure table
        Dim bDType As Boolean = False
        Try
            Dim sTNum As String
            Dim sTname As String = String.Empty
            Dim sTranNo As String = String.Empty
            Dim sSQL As String = ""
            Dim sTmp As String = String.Empty


            sTNum = "34"
            Dim sTdesc As String = "MLI003"
            Dim sCname As String = ""

            Dim rowsT As DataRow() = SchemaTableT.Select("TABLE_NAME = '" & sTdesc & "'")
            If rowsT.Length > 0 Then

                sTmp = "Adding Index"

                sTranNo = "Podnumposkey"
                Try

                    rowsT = SchemaTable.Select("INDEX_NAME = '" & sTranNo & "' AND TABLE_NAME ='" & sTdesc & "'")
                Catch ex As Exception

                End Try

                Dim bInxExist As Boolean = False
                If rowsT.Length > 0 Then
                    bInxExist = True
                End If
                ' The index is created only when SchemaTable has no row for it, so a repeat run
                ' sends no DDL.
                If Not bInxExist Then
                    If g_nDatabaseType = 0 Then

                        sSQL = "CREATE INDEX Podnumposkey on MLI003 (Podnum,PodPos)"
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX Podnumposkey ON MLI003 (Podnum,PodPos) ON [PRIMARY]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)


                End If

            End If

            Check34 = True
            Exit Function

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "Adding Duckbill functionality to existing database"
    ''' <summary>
    ''' Replaces every NULL CurExchGrp on MLF010 with an empty string. Unlike the other steps it
    ''' checks no schema rows, so it runs each time it is called, and once no NULLs remain it
    ''' changes no rows.
    ''' </summary>
    Private Function Check35() As Boolean
        Try
            ' For Foreign and Home Zone Functionality

            Dim sSQL As String
            ' The same UPDATE text is sent for both values of g_nDatabaseType; Is Null is valid in
            ' both the Jet and SQL Server dialects.
            sSQL = "UPDATE MLF010 SET MLF010.CurExchGrp='' "
            sSQL = sSQL + "WHERE (((MLF010.CurExchGrp) Is Null));"

            ' If MLF010 or CurExchGrp does not exist, this call throws and the step returns False,
            ' because nothing checks for them first.
            BLLDF.ExecuteSQL(1, sSQL)

            Check35 = True
            Exit Function

        Catch ex As Exception

        End Try
    End Function
#End Region

End Class
