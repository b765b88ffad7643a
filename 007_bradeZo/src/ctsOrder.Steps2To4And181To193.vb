' Brings parts of the order database schema up to date: each CheckNNN function looks up a table's
' columns in dtColumn (and, in Check2, its indexes in dtIndex) and runs ALTER TABLE or CREATE
' INDEX through BLLDF.ExecuteSQL only for what the lookup does not find. Every statement comes in
' two dialects chosen by g_nDatabaseType: 0 gives Jet/Access syntax (ADD COLUMN, TEXT, MEMO, LONG,
' SHORT, DOUBLE), and a non-zero value gives SQL Server syntax with bracketed types, except in
' Check3, which handles only the value 1. Because the decisions rest on dtColumn and dtIndex,
' those tables must already describe the current schema when a check runs. Each function returns
' True when it reaches its end and False when an exception reaches its Catch. Statements executed
' before the exception stay applied.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports vallaTro
Imports quanoNex.CommonConst
Imports quanoNex.MainModule

Partial Public Class ctsOrder

#Region " Parent Class Members "

#End Region

#Region "Checks"
    ''' <summary>
    ''' Adds customers_mobile and customers_telephoneg to Webcustomers, but only when the table
    ''' itself appears in dtColumn; with no such table the function does nothing and still returns
    ''' True. Only customers_mobile is looked up, so customers_telephoneg is added under the same
    ''' flag without a lookup of its own.
    ''' </summary>
    Private Function Check182() As Boolean
        Dim bDMchk182 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "182"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "Webcustomers"
            ' Table-level lookup: a filter on TABLE_NAME alone matches one row per column, so any
            ' row at all shows the table exists.
            DR = dtColumn.Select("TABLE_NAME = 'Webcustomers'")
            If DR.Length > 0 Then
                'Check Field
                DR = dtColumn.Select("TABLE_NAME = 'Webcustomers' AND COLUMN_NAME = 'customers_mobile'")
                ' DataTable.Select returns an empty array, not Nothing, when no row matches, so a
                ' length of zero means the column is not listed.
                If DR.Length <= 0 Then 'missing??
                    bDMchk182 = True
                End If
                sTmpInfo = "Adding Field"
                If bDMchk182 Then
                    sProcess = "customers_mobile"
                    ' g_nDatabaseType 0 takes the Jet form with ADD COLUMN and TEXT(n); any other
                    ' value takes the SQL Server form with [nvarchar](n).
                    If g_nDatabaseType = 0 Then
                        sTmpsql = "ALTER TABLE Webcustomers ADD COLUMN customers_mobile TEXT(100);"
                    Else
                        sTmpsql = "ALTER TABLE Webcustomers ADD customers_mobile [nvarchar](100);"
                    End If
                    BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                    sProcess = "customers_telephoneg"
                    If g_nDatabaseType = 0 Then
                        sTmpsql = "ALTER TABLE Webcustomers ADD COLUMN customers_telephoneg TEXT(100);"
                    Else
                        sTmpsql = "ALTER TABLE Webcustomers ADD customers_telephoneg [nvarchar](100);"
                    End If
                    ' Runs only after customers_mobile was added; an exception here goes to the
                    ' Catch and the function returns False, with customers_mobile left in place.
                    BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                End If
            End If
            Check182 = True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Adds the two-character column ivcn to MLO002 when dtColumn does not list it. There is no
    ''' table-level lookup as in Check182, so a missing MLO002 also counts as a missing column and
    ''' the ALTER is attempted; any error from it makes the function return False.
    ''' </summary>
    Private Function Check186() As Boolean
        Dim bDMchk186 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "186"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO002"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'ivcn'")
            If DR.Length <= 0 Then 'missing??
                bDMchk186 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk186 Then
                sProcess = "ivcn"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN ivcn TEXT(2);"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD ivcn [nvarchar](2);"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check186 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds four contract fields to MLO002: Orhcontstart and Orhcontend as dates, Orhcontinterval
    ''' as a small integer (SHORT in Jet, smallint in SQL Server) and Orhcontsubs as a 32-bit
    ''' integer (LONG in Jet, int in SQL Server). Only Orhcontstart is looked up, and its absence
    ''' triggers all four statements.
    ''' </summary>
    Private Function Check187() As Boolean
        Dim bDMchk187 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "187"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO002"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcontstart'")
            If DR.Length <= 0 Then 'missing??
                bDMchk187 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk187 Then
                sProcess = "Orhcontstart"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcontstart DATE;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcontstart [datetime];"
                End If
                ' The four statements run in this order; an exception in any of them skips the
                ' rest and returns False, keeping the columns added before it.
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcontend DATE;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcontend [datetime];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcontinterval SHORT;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcontinterval [smallint];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcontsubs LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcontsubs [int];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check187 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the date column Orhcontdate to MLO002, as DATE in Jet and datetime in SQL Server, when
    ''' dtColumn does not list it.
    ''' </summary>
    Private Function Check188() As Boolean
        Dim bDMchk188 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "188"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO002"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcontdate'")
            If DR.Length <= 0 Then 'missing??
                bDMchk188 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk188 Then
                sProcess = "Orhcontdate"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcontdate DATE;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcontdate [datetime];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check188 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the integer column Ordkey to SerialNumber when it is not listed; LONG in Jet and int in
    ''' SQL Server are both 32-bit integers.
    ''' </summary>
    Private Function Check189() As Boolean
        Dim bDMchk189 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "189"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "SerialNumber"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'SerialNumber' AND COLUMN_NAME = 'Ordkey'")
            If DR.Length <= 0 Then 'missing??
                bDMchk189 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk189 Then
                sProcess = "Ordkey"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE SerialNumber ADD COLUMN Ordkey LONG;"
                Else
                    sTmpsql = "ALTER TABLE SerialNumber ADD Ordkey int;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check189 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Ordsetparent, Orddetsetnum and Ordsetdeduct to MLO003SET when Ordsetdeduct is not
    ''' listed. The looked-up column is the last of the three to be added, so finding it shows that
    ''' all three statements ran to the end on an earlier pass.
    ''' </summary>
    Private Function Check190() As Boolean
        Dim bDMchk190 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "190"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO003SET"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetdeduct'")
            If DR.Length <= 0 Then 'missing??
                bDMchk190 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk190 Then
                sProcess = "Ordsetparent"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003SET ADD COLUMN Ordsetparent LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO003SET ADD Ordsetparent int;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                sProcess = "Orddetsetnum"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003SET ADD COLUMN Orddetsetnum LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO003SET ADD Orddetsetnum int;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                sProcess = "Ordsetdeduct"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003SET ADD COLUMN Ordsetdeduct BIT DEFAULT 0 NULL;"
                Else
                    ' On SQL Server the column is NOT NULL, so DEFAULT 0 is written into every
                    ' existing row; the Jet form declares the column nullable with the same
                    ' default.
                    sTmpsql = "ALTER TABLE MLO003SET ADD Ordsetdeduct [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check190 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Set_Member as an integer and Set_Deduct as a bit with default 0 to MLO003 when
    ''' Set_Deduct is not listed. As in Check190, the looked-up column is added last, so its
    ''' presence means both statements completed.
    ''' </summary>
    Private Function Check191() As Boolean
        Dim bDMchk191 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "191"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO003"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Set_Deduct'")
            If DR.Length <= 0 Then 'missing??
                bDMchk191 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk191 Then
                sProcess = "Set_Member"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Set_Member LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Set_Member int;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)

                sProcess = "Set_Deduct"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Set_Deduct BIT DEFAULT 0 NULL;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Set_Deduct [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check191 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Ordpicpath to MLO003 as a long-text column (MEMO in Jet, ntext in SQL Server) when it
    ''' is not listed, so its values are not held to a fixed character length.
    ''' </summary>
    Private Function Check192() As Boolean
        Dim bDMchk192 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "192"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO003"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordpicpath'")
            If DR.Length <= 0 Then 'missing??
                bDMchk192 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk192 Then
                sProcess = "Ordpicpath"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordpicpath MEMO;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordpicpath ntext;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check192 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Orhdiscamt to MLO002 when it is not listed; DOUBLE in Jet and float in SQL Server are
    ''' both 8-byte floating-point types.
    ''' </summary>
    Private Function Check193() As Boolean
        Dim bDMchk193 As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "193"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO002"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdiscamt'")
            If DR.Length <= 0 Then 'missing??
                bDMchk193 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk193 Then
                sProcess = "Orhdiscamt"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhdiscamt DOUBLE;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhdiscamt [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check193 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds five bit flags with default 0 to Conditions: Inactive, then DeactivateAR, DeactivateAP,
    ''' Akonto and AdPayment. Inactive is handled directly in the outer Try, so an error there skips
    ''' all four others and returns False. Each later flag sits in its own inner Try with an empty
    ''' Catch, so a failure on one moves on to the next, and the function still returns True.
    ''' </summary>
    Private Function Check185() As Boolean
        Dim bDMchk185 As Boolean
        Dim DR() As DataRow
        Dim sTmpDMchk, sProcess, sTmpInfo, sTmpsql, sTmpTable As String

        Try
            sTmpDMchk = "185"
            sTmpTable = "Conditions"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'Conditions' AND COLUMN_NAME = 'Inactive'")
            If DR.Length <= 0 Then 'missing??
                bDMchk185 = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk185 Then
                sProcess = "Inactive"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE Conditions ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                Else
                    sTmpsql = "ALTER TABLE Conditions ADD Inactive [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            ' Unlike the Inactive step, each of these blocks first confirms that Conditions is
            ' listed at all, so with no Conditions table they change nothing.
            Try
                sTmpTable = "Conditions"
                DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "'")
                If DR.Length > 0 Then
                    'Check Field
                    sProcess = "DeactivateAR"
                    ' The table and column names are spliced into both the Select filter and the
                    ' bracketed DDL, so these four blocks differ only in the value given to
                    ' sProcess.
                    DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "' AND COLUMN_NAME = '" & sProcess & "'")
                    ' bDMchk185 is assigned from the lookup rather than only set to True, so a
                    ' True left over from an earlier step cannot carry into this block.
                    bDMchk185 = DR.Length <= 0 'missing??
                    If bDMchk185 Then
                        If g_nDatabaseType = 0 Then
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD COLUMN [" & sProcess & "] BIT DEFAULT 0 NULL;"
                        Else
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD [" & sProcess & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                sTmpTable = "Conditions"
                DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "'")
                If DR.Length > 0 Then
                    'Check Field
                    sProcess = "DeactivateAP"
                    DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "' AND COLUMN_NAME = '" & sProcess & "'")
                    bDMchk185 = DR.Length <= 0 'missing??
                    If bDMchk185 Then
                        If g_nDatabaseType = 0 Then
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD COLUMN [" & sProcess & "] BIT DEFAULT 0 NULL;"
                        Else
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD [" & sProcess & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                sTmpTable = "Conditions"
                DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "'")
                If DR.Length > 0 Then
                    'Check Field
                    sProcess = "Akonto"
                    DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "' AND COLUMN_NAME = '" & sProcess & "'")
                    bDMchk185 = DR.Length <= 0 'missing??
                    If bDMchk185 Then
                        If g_nDatabaseType = 0 Then
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD COLUMN [" & sProcess & "] BIT DEFAULT 0 NULL;"
                        Else
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD [" & sProcess & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                sTmpTable = "Conditions"
                DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "'")
                If DR.Length > 0 Then
                    'Check Field
                    sProcess = "AdPayment"
                    DR = dtColumn.Select("TABLE_NAME = '" & sTmpTable & "' AND COLUMN_NAME = '" & sProcess & "'")
                    bDMchk185 = DR.Length <= 0 'missing??
                    If bDMchk185 Then
                        If g_nDatabaseType = 0 Then
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD COLUMN [" & sProcess & "] BIT DEFAULT 0 NULL;"
                        Else
                            sTmpsql = "ALTER TABLE [" & sTmpTable & "] ADD [" & sProcess & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Reached whether or not the inner blocks succeeded, because their exceptions never
            ' leave their own Try.
            Check185 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the integer columns Orhcorradnr and Orhdeladnr to MLO002. Each column has its own
    ''' lookup and flag, so a table that already has one of them receives only the other.
    ''' </summary>
    Private Function Check184() As Boolean
        Dim bDMchk184, bDMchk184u As Boolean
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "184"
            Dim sProcess, sTmpInfo, sTmpsql As String
            Dim sTmpTable As String = "MLO002"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcorradnr'")
            If DR.Length <= 0 Then 'missing??
                bDMchk184 = True
            End If
            ' Both lookups run before any ALTER, so the two flags describe dtColumn as it was on
            ' entry.
            DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhdeladnr'")
            If DR.Length <= 0 Then 'missing??
                bDMchk184u = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk184 Then
                sProcess = "Orhcorradnr"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhcorradnr LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhcorradnr [int];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            ' Independent of the first flag: this runs even when Orhcorradnr already existed, but
            ' not when the ALTER for Orhcorradnr threw, since that exception skips to the Catch.
            If bDMchk184u Then
                sProcess = "Orhdeladnr"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO002 ADD COLUMN Orhdeladnr LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO002 ADD Orhdeladnr [int];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            Check184 = True
        Catch ex As Exception

        End Try
    End Function

#Region "Changed"

    ''' <summary>
    ''' Adds five floating-point columns to MLO003: OrdWeight1, OrdWeight2, OrdWeight3, Gewicht and
    ''' Eingewicht. All five lookups run first and each column has its own flag, so only the missing
    ''' ones are added; a table that already has OrdWeight1 and Gewicht, for example, receives only
    ''' OrdWeight2, OrdWeight3 and Eingewicht.
    ''' </summary>
    Private Function Check181() As Boolean
        Dim bDMchk1811u As Boolean
        Dim bDMchk1812u As Boolean
        Dim bDMchk1813u As Boolean
        Dim bDMchk1814u As Boolean
        Dim bDMchk1815u As Boolean

        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "181"
            Dim sProcess, sTmpInfo, sTmpsql As String

            Dim sTmpTable As String = "MLO003"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdWeight1'")
            If DR.Length <= 0 Then 'missing??
                bDMchk1811u = True
            End If
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdWeight2'")
            If DR.Length <= 0 Then 'missing??
                bDMchk1812u = True
            End If

            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdWeight3'")
            If DR.Length <= 0 Then 'missing??
                bDMchk1813u = True
            End If

            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Gewicht'")
            If DR.Length <= 0 Then 'missing??
                bDMchk1814u = True
            End If

            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Eingewicht'")
            If DR.Length <= 0 Then 'missing??
                bDMchk1815u = True
            End If
            sTmpInfo = "Adding Field"
            If bDMchk1811u Then
                sProcess = "OrdWeight1"
                If g_nDatabaseType = 0 Then
                    ' Jet type keywords are not case-sensitive, so DOUBlE is read as DOUBLE.
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN OrdWeight1 DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD OrdWeight1 [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            If bDMchk1812u Then
                sProcess = "OrdWeight2"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN OrdWeight2 DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD OrdWeight2 [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            If bDMchk1813u Then
                sProcess = "OrdWeight3"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN OrdWeight3 DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD OrdWeight3 [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            If bDMchk1814u Then
                sProcess = "Gewicht"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Gewicht DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Gewicht [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            If bDMchk1815u Then
                sProcess = "Eingewicht"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Eingewicht DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Eingewicht [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            Check181 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Brings MLO003 up to date with seven columns and the index OrdnumposKey over (Ordnum,
    ''' OrdPos). Every item has its own lookup and flag, and all lookups finish before any change.
    ''' The changes then run in a fixed order, and an exception in one skips all later ones and
    ''' returns False.
    ''' </summary>
    Private Function Check2() As Boolean
        Dim bDMchk2u, bDMchk2cou, bDMchk2I As Boolean
        Dim bDMchk2pou As Boolean
        Dim bDMchk2ccu As Boolean
        Dim bDMchk2eru As Boolean
        Dim bDMchk2acu As Boolean
        Dim bDMchk2btu As Boolean
        Dim DR() As DataRow
        Dim sTmpDMchk, sProcess, sTmpInfo, sTmpsql, sTmpTable As String

        Try
            sTmpDMchk = "2"
            sTmpTable = "MLO003"
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordpos'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2u = True
            End If
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcurrency'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2cou = True
            End If
            'Check Index
            sProcess = "Ordnumposkey"
            ' The index lookup has its own Try, so an error from dtIndex, such as dtIndex being
            ' Nothing, does not end the function. DR then still holds the Ordcurrency result: if
            ' Ordcurrency was listed the length is 1 and no index is created, and if it was not
            ' listed the index is created.
            Try
                ' DataTable.Select compares strings case-insensitively unless the table's
                ' CaseSensitive is set, so Ordnumposkey here matches the index created below as
                ' OrdnumposKey.
                DR = dtIndex.Select("INDEX_NAME = '" & sProcess & "' AND TABLE_NAME ='" & sTmpTable & "'")
            Catch ex As Exception

            End Try

            If DR.Length <= 0 Then 'missing??
                bDMchk2I = True
            End If

            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordunitprice1'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2pou = True
            End If
            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcurrency1'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2ccu = True
            End If

            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordexchrate'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2eru = True
            End If

            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordaccount'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2acu = True
            End If

            'Check Field
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordqty2book'")
            If DR.Length <= 0 Then 'missing??
                bDMchk2btu = True
            End If

            sTmpInfo = "Adding Field"
            ' Ordpos is added before the index statement, so on a table that lacked both, the
            ' OrdPos column the index covers already exists when CREATE INDEX runs.
            If bDMchk2u Then
                sProcess = "Ordpos"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordpos LONG;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordpos [int];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            If bDMchk2cou Then
                sProcess = "Ordcurrency"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordcurrency TEXT(3);"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordcurrency [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            If bDMchk2I Then
                If g_nDatabaseType = 0 Then
                    sTmpsql = "CREATE INDEX OrdnumposKey ON [MLO003] (Ordnum,OrdPos)"
                Else
                    ' On SQL Server the index is non-clustered and placed on the PRIMARY
                    ' filegroup; the Jet form has no such options.
                    sTmpsql = "CREATE NONCLUSTERED INDEX OrdnumposKey ON [MLO003] (Ordnum,OrdPos) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            If bDMchk2pou Then
                sProcess = "Ordunitprice1"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordunitprice1 DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordunitprice1 [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            If bDMchk2ccu Then
                sProcess = "Ordcurrency1"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordcurrency1 TEXT(3);"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordcurrency1 [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            If bDMchk2eru Then
                sProcess = "Ordexchrate"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordexchrate DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordexchrate [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            If bDMchk2acu Then
                sProcess = "Ordaccount"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordaccount TEXT(10);"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordaccount [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If

            ' Last step: if any earlier change threw, this column is not added on this pass even
            ' when it is missing.
            If bDMchk2btu Then
                sProcess = "Ordqty2book"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ADD COLUMN Ordqty2book DOUBlE;"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ADD Ordqty2book [float];"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check2 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Makes MLO002.Orhfoot a long-text column, converting it with ALTER COLUMN to MEMO in Jet or
    ''' ntext in SQL Server when it is anything else. Nothing happens when MLO002 is not listed at
    ''' all. Only g_nDatabaseType values 0 and 1 build a statement.
    ''' </summary>
    Private Function Check3() As Boolean
        Dim bDMchk3 As Boolean
        Dim dtMyTable As DataView
        Dim nDataType As Integer
        Dim DR() As DataRow
        Dim sTmpDMchk, sProcess As String
        Dim sTmpErrString As String = String.Empty
        sTmpDMchk = String.Empty
        Dim sTmpsql As String
        Dim sTmpTable As String = String.Empty
        sProcess = String.Empty
        sTmpsql = ""
        dtMyTable = Nothing
        Try
            sTmpDMchk = "3"
            sTmpTable = "MLO002"
            DR = dtColumn.Select("TABLE_NAME = 'MLO002'")
            ' nDataType starts at 0, so when Orhfoot is not listed the comparison below still
            ' treats it as needing conversion and the ALTER COLUMN is attempted.
            If DR.Length > 0 Then
                'Check Data Type
                DR = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhfoot'")
                If DR.Length > 0 Then
                    ' With Option Strict Off the Object from Item is converted to Integer
                    ' implicitly; a DBNull value throws InvalidCastException, which ends in the
                    ' Catch and returns False.
                    nDataType = DR(0).Item("DATA_TYPE")
                    ' Short text and memo both report 130; only a long column (flag &H80) counts.
                    If nDataType = 130 AndAlso (CLng(DR(0).Item("COLUMN_FLAGS")) And &H80L) = 0 Then nDataType = 0
                End If
                ' Worked cases: a short text column reports 130 without the long flag, is reset to
                ' 0 and gets converted; a memo column reports 130 with the flag, stays 130 and is
                ' left alone; any other type code is converted as well.
                bDMchk3 = Not (nDataType = 130)
                If bDMchk3 Then
                    sTmpErrString = "Checking DATATYPE"
                    sProcess = "Orhfoot"
                    If g_nDatabaseType = 0 Then
                        sTmpsql = "ALTER TABLE MLO002 ALTER COLUMN [" & sProcess & "] MEMO;"
                    ElseIf g_nDatabaseType = 1 Then
                        sTmpsql = "ALTER TABLE dbo.MLO002 ALTER COLUMN [" & sProcess & "] [ntext];"
                    End If
                    BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
                End If
            End If

            Check3 = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Makes MLO003.OrdUnit a text column with a maximum length of exactly 20 characters, issuing
    ''' ALTER COLUMN to TEXT(20) or nvarchar(20) when the reported length differs.
    ''' </summary>
    Private Function Check4() As Boolean
        Dim bDMchk4 As Boolean
        Dim nDataLength As Integer
        Try
            Dim DR() As DataRow
            Dim sTmpDMchk As String = "4"
            Dim sTmpInfo, sTmpsql As String
            Dim sTmpTable As String = "MLO003"
            'Check Data Type
            DR = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdUnit'")
            If DR.Length > 0 Then
                ' Implicit conversion under Option Strict Off; a DBNull length throws, so the
                ' function ends in the Catch and returns False.
                nDataLength = DR(0).Item("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Any length other than 20 triggers the change, shorter or longer: a length of 10 is
            ' raised to 20 and a length of 50 is set to 20. When OrdUnit is not listed,
            ' nDataLength stays 0, so the ALTER is attempted too.
            bDMchk4 = Not (nDataLength = 20)
            If bDMchk4 Then
                sTmpInfo = "Modify Field"
                If g_nDatabaseType = 0 Then
                    sTmpsql = "ALTER TABLE MLO003 ALTER COLUMN OrdUnit TEXT(20);"
                Else
                    sTmpsql = "ALTER TABLE MLO003 ALTER COLUMN OrdUnit [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(ePARA_TYP.PT_SQLSTRING, sTmpsql)
            End If
            Check4 = True
        Catch ex As Exception

        End Try
    End Function

#End Region

#End Region

End Class
