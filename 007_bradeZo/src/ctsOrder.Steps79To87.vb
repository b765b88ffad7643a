' Brings tables up to the schema expected by compatibility steps 79 to 87, each CheckNN method
' doing one step on its own. Every step reads the shared column snapshot dtColumn by filtering on
' TABLE_NAME and COLUMN_NAME, and steps 85 to 87 also read CHARACTER_MAXIMUM_LENGTH. Each step
' then sends ALTER TABLE text through BLLDF.ExecuteSQL, with the dialect chosen by
' g_nDatabaseType. Steps 79 to 84 add missing columns, and steps 85 to 87 set a text column's
' length when the recorded length differs. Each step returns True when its body finishes and False
' when anything inside it throws, because the empty Catch swallows the exception.
Imports vallaTro
Imports melraNo
Imports ixleNia
Imports fenmeTia
Imports quanoNex
Imports calsaVel
Imports System.Data

Partial Public Class ctsOrder
#Region "Global Variables"
#End Region

#Region "COMPATIBILITY CODE"
    ''' <summary>
    ''' Adds the 10-character text columns CC1 to CC4 and CO1 to CO4 to both Single Invoice and
    ''' Single Invoice Details. The step does nothing unless dtColumn holds at least one row for
    ''' Single Invoice. The Details table is not tested for presence on its own, so if it has no
    ''' rows the probe reads CO4 as missing.
    ''' </summary>
    Private Function Check79() As Boolean
        Dim cdrow() As DataRow
        Dim m_bZAttriChg As Boolean, m_bZAttriDel As Boolean
        Dim sMessage As String = String.Empty
        Dim Table79 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty

        Try
            Table79 = "79"
            ' This is a presence test only, and any column row for the table satisfies it. With
            ' zero rows the whole step is skipped and still returns True.
            cdrow = dtColumn.Select("TABLE_NAME = '" & "Single Invoice" & "'")
            If cdrow.Length > 0 Then
                ' Only CO4 on Single Invoice Details, the last column added, is checked. Its
                ' absence means some of the eight columns on Single Invoice and Single Invoice
                ' Details may be missing. Each ADD below runs only for a column not yet present.
                ' A failing ADD ends the step in the Catch and Check79 then returns False.
                cdrow = dtColumn.Select("TABLE_NAME = '" & "Single Invoice Details" & "' AND COLUMN_NAME = 'CO4'")
                If cdrow.Length <= 0 Then
                    m_bZAttriChg = True
                End If

                If m_bZAttriChg = True Then
                    TabName = "Single Invoice"
                    sColumnName = "CC1"
                    ' g_nDatabaseType chooses the dialect. Type 0 builds the unqualified ADD
                    ' COLUMN form with TEXT(n), and type 1 builds the dbo-qualified ADD form with
                    ' NVARCHAR(n) and no COLUMN keyword. Any other value builds nothing here, so
                    ' SqlCommand keeps whatever it last held.
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    ' ColumnMissing reads the same dtColumn rows as the probe, and nothing in
                    ' these steps reloads them. The guard therefore reflects the schema as
                    ' captured, so a rerun after a partial failure skips columns that were already
                    ' listed when dtColumn was filled.
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC2"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC3"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC4"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO1"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO2"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO3"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO4"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    ' Single Invoice Details comes second and its CO4 is the last ADD, matching
                    ' the probe. If any earlier ADD throws, CO4 on Details stays absent, so the
                    ' next run enters this block again and the guards skip the columns that were
                    ' already recorded.
                    TabName = "Single Invoice Details"
                    sColumnName = "CC1"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC2"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC3"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CC4"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO1"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO2"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO3"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    sColumnName = "CO4"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](10)"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)
                End If
            End If
            ' Assigning to the function name sets its return value. This line runs only when
            ' nothing above threw, so a False result means an exception was swallowed without any
            ' message or log.
            Check79 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the bit column bUsePrinter2 to Report Names when dtColumn lists the table but not the
    ''' column. The single flag comes from the same test a ColumnMissing guard would make, so the
    ''' ADD runs unguarded.
    ''' </summary>
    Private Function Check81() As Boolean
        Dim cdrow() As DataRow
        Dim m_bZAttriChg As Boolean, m_bZAttriDel As Boolean
        Dim sMessage As String = String.Empty
        Dim Table81 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty

        Try
            Table81 = "81"
            cdrow = dtColumn.Select("TABLE_NAME = '" & "Report Names" & "'")
            If cdrow.Length > 0 Then
                cdrow = dtColumn.Select("TABLE_NAME = '" & "Report Names" & "' AND COLUMN_NAME = 'bUsePrinter2'")
                If cdrow.Length <= 0 Then
                    m_bZAttriChg = True
                End If

                If m_bZAttriChg = True Then
                    TabName = "Report Names"
                    sColumnName = "bUsePrinter2"
                    ' The dialects differ on nullability. Type 0 declares the column NULL with
                    ' default 0, and type 1 declares it NOT NULL DEFAULT 0, which under T-SQL
                    ' rules gives existing rows the value 0 as the column is added.
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    ' If this throws, the step returns False and the column stays absent from the
                    ' snapshot, so the probe sends this step down the same path again on its next
                    ' run.
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If

            End If
            Check81 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the 30-character text columns Cuscomm1 and Cuscomm2 to MLC001. Each column has its own
    ''' probe and flag, so a table that already has one of them is given only the other.
    ''' </summary>
    Private Function Check82() As Boolean
        Dim cdrow() As DataRow
        Dim m_bCusComm1Chg As Boolean, m_bCusComm2Chg As Boolean, m_bZAttriDel As Boolean
        Dim sMessage As String = String.Empty
        Dim Table82 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty

        Try
            Table82 = "82"
            cdrow = dtColumn.Select("TABLE_NAME = '" & "MLC001" & "'")
            If cdrow.Length > 0 Then
                cdrow = dtColumn.Select("TABLE_NAME = '" & "MLC001" & "' AND COLUMN_NAME = 'Cuscomm1'")
                ' For example, with Cuscomm1 present and Cuscomm2 absent, only m_bCusComm2Chg
                ' becomes True and a single ALTER runs.
                If cdrow.Length <= 0 Then
                    m_bCusComm1Chg = True
                End If
                cdrow = dtColumn.Select("TABLE_NAME = '" & "MLC001" & "' AND COLUMN_NAME = 'Cuscomm2'")
                If cdrow.Length <= 0 Then
                    m_bCusComm2Chg = True
                End If

                If m_bCusComm1Chg = True Then
                    TabName = "MLC001"
                    sColumnName = "Cuscomm1"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](30)"
                    End If
                    ' Cuscomm1 is added first. If this ADD throws, the Cuscomm2 block is skipped
                    ' for this run, and both flags are worked out afresh from dtColumn next time.
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If
                If m_bCusComm2Chg = True Then
                    TabName = "MLC001"
                    sColumnName = "Cuscomm2"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [NVARCHAR](30)"
                    End If
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If
            End If
            Check82 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the integer column Orhdelcontact, declared LONG for type 0 and int for type 1, to
    ''' MLO002 and MLO002A. The step is gated on MLO002 appearing in dtColumn.
    ''' </summary>
    Private Function Check83() As Boolean
        Dim cdrow() As DataRow
        Dim m_bZAttriChg As Boolean, m_bZAttriDel As Boolean
        Dim sMessage As String = String.Empty
        Dim Table83 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty

        Try
            Table83 = "83"
            ' The gate tests MLO002 while the probe tests MLO002A. If MLO002A has no rows at all
            ' in dtColumn, the probe reads the column as missing and the unguarded ADD on MLO002A
            ' is attempted.
            cdrow = dtColumn.Select("TABLE_NAME = '" & "MLO002" & "'")
            If cdrow.Length > 0 Then
                ' Only MLO002A, altered last, is probed. Whenever it lacks the column, MLO002 gets
                ' it too unless MLO002 already has it, so the two tables end up changed together.
                ' A failing ADD ends the step and it returns False.
                cdrow = dtColumn.Select("TABLE_NAME = '" & "MLO002A" & "' AND COLUMN_NAME = 'Orhdelcontact'")
                If cdrow.Length <= 0 Then
                    m_bZAttriChg = True
                End If

                If m_bZAttriChg = True Then
                    TabName = "MLO002"
                    sColumnName = "Orhdelcontact"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [int];"
                    End If
                    ' MLO002 goes first and is guarded, so a rerun after the MLO002A ADD failed
                    ' does not add the column to MLO002 a second time. MLO002A needs no guard
                    ' because the probe has already found the column missing there.
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    TabName = "MLO002A"
                    sColumnName = "Orhdelcontact"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If
            End If

            Check83 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the date columns OrdDQDateEntered and Schedule Should to MLO003A, MLO003 and
    ''' SplitSchedule. Four flags drive four independent blocks: one per column for the MLO003 pair
    ''' and one per column for SplitSchedule. SplitSchedule can therefore be brought level while
    ''' MLO003 already has both columns, and the reverse also holds.
    ''' </summary>
    Private Function Check84() As Boolean
        Dim cdrow() As DataRow
        Dim m_bdataTypeChg As Boolean, m_bdataTypeChgSS As Boolean, m_bAlreadyChgSS As Boolean, m_bZAttriDel As Boolean, m_bAlreadyChg As Boolean
        Dim Table84 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty
        Dim sMessage As String = String.Empty
        Try
            Table84 = "84"
            ' Only MLO003A is tested for presence. MLO003 and SplitSchedule are probed by column
            ' alone, so no rows for SplitSchedule read as both of its columns missing and lead to
            ' ALTERs on it.
            cdrow = dtColumn.Select("TABLE_NAME = '" & "MLO003A" & "'")
            If cdrow.Length > 0 Then
                ' MLO003, altered after MLO003A, is the only table checked for the main tables.
                ' Whenever MLO003 lacks a column, MLO003A receives it too unless it already has it.
                cdrow = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "' AND COLUMN_NAME = 'OrdDQDateEntered'")
                If cdrow.Length <= 0 Then
                    m_bdataTypeChg = True
                End If
                cdrow = dtColumn.Select("TABLE_NAME = '" & "SplitSchedule" & "' AND COLUMN_NAME = 'OrdDQDateEntered'")
                If cdrow.Length <= 0 Then
                    m_bdataTypeChgSS = True
                End If
                cdrow = dtColumn.Select("TABLE_NAME = '" & "MLO003" & "' AND COLUMN_NAME = 'Schedule Should'")
                If cdrow.Length <= 0 Then
                    ' m_bAlreadyChg is set when 'Schedule Should' is absent from MLO003.
                    ' m_bAlreadyChgSS does the same for SplitSchedule.
                    m_bAlreadyChg = True
                End If
                cdrow = dtColumn.Select("TABLE_NAME = '" & "SplitSchedule" & "' AND COLUMN_NAME = 'Schedule Should'")
                If cdrow.Length <= 0 Then
                    m_bAlreadyChgSS = True
                End If

                ' For example, if MLO003 lacks OrdDQDateEntered and MLO003A already has it, the
                ' guard skips MLO003A and only MLO003 gets the ALTER.
                If m_bdataTypeChg = True Then
                    sMessage = "Adding Field"
                    sColumnName = "OrdDQDateEntered"
                    TabName = "MLO003A"
                    If g_nDatabaseType = 0 Then
                        ' Type 0 declares DATE, and type 1 declares datetime with the dbo prefix.
                        ' The same pair of types is used for every column this step adds.
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    TabName = "MLO003"
                    sColumnName = "OrdDQDateEntered"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If

                ' The blocks run in a fixed order: the MLO003 pair for OrdDQDateEntered,
                ' SplitSchedule, the MLO003 pair for Schedule Should, then SplitSchedule again. A
                ' throw in any block skips every block after it for this run, and each of those
                ' flags is set again from dtColumn on the next run.
                If m_bdataTypeChgSS = True Then
                    sMessage = "Adding Field"
                    sColumnName = "OrdDQDateEntered"
                    TabName = "SplitSchedule"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If


                If m_bAlreadyChg = True Then
                    sMessage = "Adding Field"
                    ' The square brackets around every table and column name let the name Schedule
                    ' Should, which contains a space, pass in both dialects.
                    sColumnName = "Schedule Should"
                    TabName = "MLO003A"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    If ColumnMissing(TabName, sColumnName) Then BLLDF.ExecuteSQL(1, SqlCommand)

                    TabName = "MLO003"
                    sColumnName = "Schedule Should"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    ' As with the first column, MLO003 is altered after MLO003A and without a
                    ' guard. Its missing column is the only marker this block checks, so a failure
                    ' on either table leaves the block due to run again.
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If

                If m_bAlreadyChgSS = True Then
                    sMessage = "Adding Field"
                    sColumnName = "Schedule Should"
                    TabName = "SplitSchedule"
                    If g_nDatabaseType = 0 Then
                        SqlCommand = "ALTER TABLE [" & TabName & "] ADD COLUMN [" & sColumnName & "] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        SqlCommand = "ALTER TABLE dbo.[" & TabName & "] ADD [" & sColumnName & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, SqlCommand)
                End If
            End If
            Check84 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Sets VAT C 1, VAT C 2 and VAT C 3 on Single Invoice to 4 characters. The recorded length of
    ''' VAT C 1 is the only test. Unlike the add steps, there is no check that the table is present.
    ''' </summary>
    Private Function Check85() As Boolean
        Dim cdrow() As DataRow
        Dim m_bdataTypeChg As Boolean, m_bZAttriDel As Boolean
        Dim Table85 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim nFieldSize As Integer

        Try
            Table85 = "85"
            TabName = "Single Invoice"
            cdrow = dtColumn.Select("TABLE_NAME = '" & "Single Invoice" & "' AND COLUMN_NAME = 'VAT C 1'")
            ' The length is assigned to an Integer by implicit conversion, and a DBNull there
            ' would throw and make the step return False. When no row matches, nFieldSize stays 0,
            ' which is not 4, so the ALTERs are attempted anyway.
            If cdrow.Length > 0 Then nFieldSize = cdrow(0).Item("CHARACTER_MAXIMUM_LENGTH")
            ' For example, a recorded length of 10 differs from 4, so all three columns are
            ' altered to 4, and a length of 4 leaves them alone. A length below 4 is altered in
            ' the same way as one above it.
            If nFieldSize <> 4 Then m_bdataTypeChg = True
            If m_bdataTypeChg = True Then
                sMessage = "Modify Field"
                sColumnName = "VAT C 1"
                If g_nDatabaseType = 0 Then
                    ' Every non-zero type takes the Else branch and gets the nvarchar form. That
                    ' form has no dbo prefix, unlike the form used in the add steps.
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)

                ' The lengths of VAT C 2 and VAT C 3 are never read. They are altered whenever VAT
                ' C 1 differs from 4 and left as they are whenever VAT C 1 measures 4.
                sColumnName = "VAT C 2"
                If g_nDatabaseType = 0 Then
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)
                sColumnName = "VAT C 3"
                If g_nDatabaseType = 0 Then
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)

            End If

            ' The step returns True only after all three ALTERs have run, or after the length
            ' matched and none were needed.
            Check85 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Performs the same resize as Check85, this time on Single Invoice Details. Each table is
    ''' measured separately, so either one can be resized without the other.
    ''' </summary>
    Private Function Check86() As Boolean
        Dim cdrow() As DataRow
        Dim m_bdataTypeChg As Boolean, m_bZAttriDel As Boolean
        Dim Table86 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim nFieldSize As Integer

        Try
            Table86 = "86"
            TabName = "Single Invoice Details"
            cdrow = dtColumn.Select("TABLE_NAME = '" & "Single Invoice Details" & "' AND COLUMN_NAME = 'VAT C 1'")
            ' Only the first matching row is read. With no match the length stays 0, so the ALTERs
            ' below are attempted.
            If cdrow.Length > 0 Then nFieldSize = cdrow(0).Item("CHARACTER_MAXIMUM_LENGTH")
            ' For example, a recorded length of 3 differs from 4, so VAT C 1, VAT C 2 and VAT C 3
            ' are all set to 4 characters.
            If nFieldSize <> 4 Then m_bdataTypeChg = True
            If m_bdataTypeChg = True Then
                sMessage = "Modify Field"
                sColumnName = "VAT C 1"
                If g_nDatabaseType = 0 Then
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)

                sColumnName = "VAT C 2"
                If g_nDatabaseType = 0 Then
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)
                sColumnName = "VAT C 3"
                If g_nDatabaseType = 0 Then
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(4);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)

            End If

            Check86 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Sets Cusname on MLC001 to 50 characters whenever its recorded length is anything else. For
    ''' example, a length of 40 is widened and a length of 60 is narrowed.
    ''' </summary>
    Private Function Check87() As Boolean
        Dim cdrow() As DataRow
        Dim m_bdataTypeChg As Boolean, m_bZAttriDel As Boolean
        Dim Table87 As String = String.Empty
        Dim SqlCommand As String = ""
        Dim cdView As DataView = Nothing
        Dim sColumnName As String = String.Empty
        Dim TabName As String = String.Empty
        Dim sMessage As String = String.Empty
        Dim nFieldSize As Integer

        Try
            Table87 = "87"
            TabName = "MLC001"
            cdrow = dtColumn.Select("TABLE_NAME = '" & "MLC001" & "' AND COLUMN_NAME = 'Cusname'")
            ' As in Check85, a missing Cusname row leaves nFieldSize at 0, so the ALTER runs and a
            ' failure makes the step return False.
            If cdrow.Length > 0 Then nFieldSize = cdrow(0).Item("CHARACTER_MAXIMUM_LENGTH")
            If nFieldSize <> 50 Then m_bdataTypeChg = True
            If m_bdataTypeChg = True Then
                sMessage = "Modify Field"
                sColumnName = "Cusname"
                If g_nDatabaseType = 0 Then
                    ' Type 0 gets TEXT(50), and every other type gets nvarchar(50) without the dbo
                    ' prefix.
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] TEXT(50);"
                Else
                    SqlCommand = "ALTER TABLE [" & TabName & "] ALTER COLUMN [" & sColumnName & "] [nvarchar](50);"
                End If
                BLLDF.ExecuteSQL(1, SqlCommand)
            End If

            Check87 = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' True when the column snapshot dtColumn holds no row for this column of this table.
    ''' </summary>
    Private Function ColumnMissing(ByVal sTable As String, ByVal sColumn As String) As Boolean
        ' Two or more matching rows still count as present. DataTable.Select compares the names
        ' using the CaseSensitive setting of dtColumn.
        Return dtColumn.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sColumn & "'").Length <= 0
    End Function

#End Region
End Class
