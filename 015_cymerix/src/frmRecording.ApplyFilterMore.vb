' Builds SELECT statements as plain SQL text for the recording form's general-ledger rows. The
' filter mode picks the table or view, and the database type picks the SQL syntax. Both functions
' read shared state: the filter mode, the database type, the sort index, the bDesc flag and the
' four date boxes mskS0 to mskS3 inside the exp0 container. They only return the text and leave
' running it to the caller. The first function writes its own WHERE and ORDER BY and adds account
' numbers taken from a DataView, while the second places the same date conditions between filter
' and sort text already stored in globalVarsGL.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Runtime
Imports System.Management
Imports CrystalDecisions.Windows.Forms


Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Resources
Imports DevComponents.DotNetBar.Controls
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Serialization


Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Method"
   ''' <summary>
   ''' Returns a query for rows with Bkgvouchseq = 1, limited by any filled date boxes and by the
   ''' account values found in dvTemp_more, and ordered by the chosen sort column. Any exception is
   ''' swallowed, and the SQL built up to that point is returned; it is empty if the failure came
   ''' before the SELECT was written.
   ''' </summary>
   Private Function ApplyFilterMore1(ByVal dvTemp_more As DataView) As String
        Dim SQL As String
        Dim g1 As Short
        Dim dic As String
        Dim opp As String
        Dim val As String
        SQL = System.String.Empty
        dic = System.String.Empty
        opp = System.String.Empty
        val = System.String.Empty
        Dim clause As String
        Dim sWhat As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sOrderBy As String
        Dim filter As String

        Try

            ' Modes 0, 1 and 2 map to two tables and a view. Database type 1 uses dbo-qualified
            ' SQL Server names, and every other type uses unqualified names, with a differently
            ' named view for mode 2. Any other mode leaves sTable empty, so the statement is built
            ' with no table name.
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.MLG005T"
                    Else
                        sTable = "MLG005T"
                    End If
                Case 1
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.MLG005"
                    Else
                        sTable = "MLG005"
                    End If
                Case 2
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.vw_GL_MLG005wT"
                    Else
                        sTable = "QMLG005wT"
                    End If

            End Select

            ' The direction applies only to the first sort key. The voucher, transaction number
            ' and sequence columns after it carry no keyword, so they sort ascending as
            ' tie-breakers.
            If bDesc Then
                clause = "DESC"
            Else
                clause = "ASC"
            End If

            ' Sorts 0 and 1 qualify the column with the table name, while the other cases use bare
            ' or bracketed column names resolved against the single FROM source. Indexes with no
            ' case here (3, 7, 13 to 16, 18 and anything above 19) fall back to sorting on the
            ' voucher itself. Each string ends in a semicolon, which ends the statement because
            ' ORDER BY is appended last.
            Select Case g_GLDataFunctions.Sort
                Case 0
                    sOrderBy = sTable & ".BkgEntryDate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 1
                    sOrderBy = sTable & ".Bkgacctnum " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 2
                    sOrderBy = "BkgacctnumOpp " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 4
                    sOrderBy = "Bkgvouchergr " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 5
                    sOrderBy = "Bkgvoudate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 6
                    sOrderBy = "Bkgtext " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 8
                    sOrderBy = "BkgFCCode " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 9
                    sOrderBy = "BkgExchRate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 10
                    sOrderBy = "BkgFCAmount " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 11
                    sOrderBy = "BkgVATCode " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 12
                    sOrderBy = "BkgVATBase " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 17
                    sOrderBy = "[Date Entered] " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 19
                    sOrderBy = "[Date Updated] " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case Else
                    sOrderBy = "BkgVoucher " & clause & ", " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
            End Select

            If globalVarsGL.g_nActYearCurrent Then
                filter = Format(Date.Parse(globalVarsGL.g_dActCalStart), "MM\/dd\/yyyy")
            Else
                filter = Format(Date.Parse(globalVarsGL.g_dPrevCalStart), "MM\/dd\/yyyy")
            End If

            SQL = "SELECT " & sTable & ".* FROM " & sTable & " "
            ' Because SQL is never empty from here on, the length test below always puts AND
            ' before each date condition, joining it to this first condition.
            SQL = SQL & "WHERE (" & sTable & ".Bkgvouchseq = 1 ) "

            ' Boxes 0 and 1 give a from/to range on field 2 from GetFieldName, and boxes 2 and 3
            ' give a from/to range on field 3. A box is skipped unless its text parses as a date,
            ' so either side of a range can be left open; for example, filling only box 1 adds a
            ' single "<=" bound on field 2.
            For g1 = 0 To 3
                If IsDate(Controls("exp0").Controls("mskS" & CStr(g1)).Text) Then
                    Select Case g1
                        Case 0, 1
                            dic = g_GLDataFunctions.GetFieldName(2)
                        Case 2, 3
                            dic = g_GLDataFunctions.GetFieldName(3)
                    End Select
                    Select Case g1
                        Case 0, 2
                            opp = ">="
                        Case 1, 3
                            opp = "<="
                    End Select
                    val = Controls("exp0").Controls("mskS" & CStr(g1)).Text
                    If F.Length(SQL) > 0 Then SQL = SQL & "AND "
                    ' The escaped slashes keep a literal slash whatever the current culture's date
                    ' separator is, so both branches emit month/day/year. SQL Server reads that
                    ' text through CONVERT style 101, and the other branch uses the hash-delimited
                    ' date literal of Access/Jet SQL.
                    Select Case g_nDatabaseType
                        Case 1
                            ' dates are stored along with the time, so compare against the date value itself
                            SQL = SQL & "(" & sTable & ".[" & dic & "]" & opp & "CONVERT(DATETIME,'" & Format(Date.Parse(val), "MM\/dd\/yyyy") & "',101)) "
                        Case Else
                            SQL = SQL & "((" & sTable & ".[" & dic & "]" & opp & "#" & Format(Date.Parse(val), "MM\/dd\/yyyy") & "#)) "
                    End Select

                End If
            Next g1

            ' An empty view adds no account condition, so the query is limited only by sequence
            ' and dates.
            If dvTemp_more.Count > 0 Then
                SQL = SQL & "AND ("
                dic = g_GLDataFunctions.GetFieldName(1)
                opp = "="
                ' A row adds a term only when its value differs from the previous one, compared
                ' case-insensitively under Option Compare Text, so duplicates are dropped only
                ' when they sit next to each other. Values are inserted without quotes; for
                ' example, rows 100, 100, 200 give "((t.[f] =100))OR ((t.[f] =200))" inside the
                ' AND parentheses.
                For g1 = 0 To dvTemp_more.Count - 1
                    If val <> dvTemp_more(g1).Item(dic).ToString Then
                        val = dvTemp_more(g1).Item(dic).ToString
                        If F.Length(sWhat) > 0 Then sWhat = sWhat & "OR "
                        sWhat = sWhat & "((" & sTable & ".[" & dic & "] " & opp
                        sWhat = sWhat & val & "))"

                    End If
                Next g1
                SQL = SQL & sWhat & ")" 'close the opened parentheses for the account numbers
            End If

            ' ORDER BY has to come after every WHERE term, and the semicolon in sOrderBy makes it
            ' the last text in the statement.
            SQL = SQL & " ORDER BY " & sOrderBy

        Catch ex As Exception

        End Try
        ' The return sits outside the Try block, so callers always receive a string and never see
        ' the exception; they must cope with an empty or partial statement.
        Return SQL
    End Function

    ''' <summary>
    ''' Returns a query that places the same date-box conditions as ApplyFilterMore1 between the
    ''' stored filter and sort text from globalVarsGL, with no account list. Exceptions are
    ''' swallowed the same way, and the partial text is returned.
    ''' </summary>
    Private Function ApplyFilterMore2() As String
        Dim SQL As String
        Dim g1 As Short
        Dim dic As String
        Dim opp As String
        Dim val As String
        SQL = System.String.Empty
        dic = System.String.Empty
        opp = System.String.Empty
        val = System.String.Empty
        Dim clause As String
        Dim sWhat As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sOrderBy As String
        Dim filter As String

        Try

            ' The table choice and the sort string below repeat ApplyFilterMore1 step for step, so
            ' a change to table names or sort indexes must be made in both functions.
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.MLG005T"
                    Else
                        sTable = "MLG005T"
                    End If
                Case 1
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.MLG005"
                    Else
                        sTable = "MLG005"
                    End If
                Case 2
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo.vw_GL_MLG005wT"
                    Else
                        sTable = "QMLG005wT"
                    End If

            End Select

            If bDesc Then
                clause = "DESC"
            Else
                clause = "ASC"
            End If

            Select Case g_GLDataFunctions.Sort
                Case 0
                    sOrderBy = sTable & ".BkgEntryDate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 1
                    sOrderBy = sTable & ".Bkgacctnum " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 2
                    sOrderBy = "BkgacctnumOpp " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 4
                    sOrderBy = "Bkgvouchergr " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 5
                    sOrderBy = "Bkgvoudate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 6
                    sOrderBy = "Bkgtext " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 8
                    sOrderBy = "BkgFCCode " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 9
                    sOrderBy = "BkgExchRate " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 10
                    sOrderBy = "BkgFCAmount " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 11
                    sOrderBy = "BkgVATCode " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 12
                    sOrderBy = "BkgVATBase " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 17
                    sOrderBy = "[Date Entered] " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 19
                    sOrderBy = "[Date Updated] " & clause & ", " & sTable & ".BkgVoucher, " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case Else
                    sOrderBy = "BkgVoucher " & clause & ", " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
            End Select

            If globalVarsGL.g_nActYearCurrent Then
                filter = Format(Date.Parse(globalVarsGL.g_dActCalStart), "MM\/dd\/yyyy")
            Else
                filter = Format(Date.Parse(globalVarsGL.g_dPrevCalStart), "MM\/dd\/yyyy")
            End If

            SQL = "SELECT " & sTable & ".* FROM " & sTable & " "
            ' g_sSQLFilter is appended straight after the FROM clause, and each date condition is
            ' prefixed with AND. The stored text must therefore open a WHERE clause with at least
            ' one condition for the statement to parse whenever a date box is filled.
            SQL = SQL & globalVarsGL.g_sSQLFilter

            ' This is the same date loop as in ApplyFilterMore1: boxes 0 and 1 bound field 2,
            ' boxes 2 and 3 bound field 3, and each uses >= for the lower bound and <= for the
            ' upper bound.
            For g1 = 0 To 3
                If IsDate(Controls("exp0").Controls("mskS" & CStr(g1)).Text) Then
                    Select Case g1
                        Case 0, 1
                            dic = g_GLDataFunctions.GetFieldName(2)
                        Case 2, 3
                            dic = g_GLDataFunctions.GetFieldName(3)
                    End Select
                    Select Case g1
                        Case 0, 2
                            opp = ">="
                        Case 1, 3
                            opp = "<="
                    End Select
                    val = Controls("exp0").Controls("mskS" & CStr(g1)).Text
                    If F.Length(SQL) > 0 Then SQL = SQL & "AND "
                    Select Case g_nDatabaseType
                        Case 1
                            ' dates are stored along with the time, so compare against the date value itself
                            SQL = SQL & "(" & sTable & ".[" & dic & "]" & opp & "CONVERT(DATETIME,'" & Format(Date.Parse(val), "MM\/dd\/yyyy") & "',101)) "
                        Case Else
                            SQL = SQL & "((" & sTable & ".[" & dic & "]" & opp & "#" & Format(Date.Parse(val), "MM\/dd\/yyyy") & "#)) "
                    End Select

                End If
            Next g1


            ' The stored sort text is appended directly after the last condition, which ends in a
            ' space. It must therefore bring its own ORDER BY keyword, because none is added here.
            SQL = SQL & globalVarsGL.g_sSQLSort

        Catch ex As Exception

        End Try
        ' Callers always get a string back, including an empty or partial one after a swallowed
        ' exception, and should check it before running it.
        Return SQL
    End Function
#End Region

End Class
