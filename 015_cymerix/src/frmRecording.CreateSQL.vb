' Builds the SQL text that loads journal rows into the recording form, and turns origin codes into
' German display labels. CreateSQL selects the rows of one transaction from the table named in
' m_sTable. CreateJournalR queries MLG005T using the sort setting, a start date and the checked
' origin boxes. ApplyFilterMore wraps the prebuilt filter and sort strings from globalVarsGL
' around a table or view chosen by filter mode. Every method swallows its own exceptions and
' returns whatever it holds at that point, so callers get partial or empty text rather than an
' error.
Option Compare Text

Imports inntact.CheckCtl
Imports System.Math
Imports System.Management
Imports System.Threading.Thread
Imports DevComponents.DotNetBar
Imports inntact.quanoNexsEnum

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region "Private and Constants"
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Turns a "code / name" origin string into a German label, keeping the name part. For example,
    ''' "ARPRO / 1001" gives "Debitoren / 1001". Matching is case-insensitive because of Option
    ''' Compare Text. An unknown code, or an lNr other than 0 or 1, returns "", so the row still shows.
    ''' </summary>
    Private Function ColumnOrigin(ByVal lNr As Integer, ByVal sBy As String) As String
        Dim sTemp() As String
        Dim sTemp1() As String
        Dim sOutput As String = String.Empty
        Dim sOriginDesc As String = String.Empty
        Dim sOriginName As String = String.Empty
        Dim sOriginDesc1 As String = String.Empty
        Dim sOriginName1 As String = String.Empty
        Try
            Select Case lNr
                Case 0
                    ' Splitting on "/" and trimming both parts turns "ARPRO / 1001" into "ARPRO"
                    ' and "1001". A name that itself contains a slash keeps only its first
                    ' segment, so "NTGL / A/B" gives "Finanzbuchhaltung / A".
                    sTemp = Split(sBy, "/")
                    sOriginDesc = sTemp(0).ToString.Trim
                    ' With no slash, index 1 is out of range and the empty catch leaves the name
                    ' empty, so the bare label is returned.
                    Try : sOriginName = sTemp(1).ToString.Trim : Catch ex As Exception : End Try
                    ' Option Compare Text already makes "NTSal" and "NTSAL" equal, so repeated
                    ' spellings in a Case list do no harm.
                    Select Case sOriginDesc
                        Case "ARPRO"
                            If sOriginName = "" Then
                                sOutput = "Debitoren"
                            Else
                                sOutput = "Debitoren / " & sOriginName
                            End If
                        Case "APPRO", "AP PRO"
                            If sOriginName = "" Then
                                sOutput = "Kreditoren"
                            Else
                                sOutput = "Kreditoren / " & sOriginName
                            End If
                        Case "NTGL"
                            If sOriginName = "" Then
                                sOutput = "Finanzbuchhaltung"
                            Else
                                sOutput = "Finanzbuchhaltung / " & sOriginName
                            End If
                        Case "NTSal", "NTSALPRO", "NTSAL"
                            If sOriginName = "" Then
                                sOutput = "Lohn"
                            Else
                                sOutput = "Lohn / " & sOriginName
                            End If
                        Case "POS Setup", "NTCashPOS", "NTCashPOSFin", "NTCashFin"
                            If sOriginName = "" Then
                                sOutput = "POS Setup"
                            Else
                                sOutput = "POS Setup / " & sOriginName
                            End If
                        Case "FA"
                            If sOriginName = "" Then
                                sOutput = "Fixed Assets"
                            Else
                                sOutput = "Fixed Assets / " & sOriginName
                            End If
                    End Select
                ' Uses the same mapping as case 0 with its own variables, so a label change must
                ' be made in both branches.
                Case 1
                    sTemp1 = Split(sBy, "/")
                    sOriginDesc1 = sTemp1(0).ToString.Trim
                    Try : sOriginName1 = sTemp1(1).ToString.Trim : Catch ex As Exception : End Try
                    Select Case sOriginDesc1
                        Case "ARPRO"
                            If sOriginName1 = "" Then
                                sOutput = "Debitoren"
                            Else
                                sOutput = "Debitoren / " & sOriginName1
                            End If
                        ' Like case 0, this branch also accepts "AP PRO".
                        Case "APPRO", "AP PRO"
                            If sOriginName1 = "" Then
                                sOutput = "Kreditoren"
                            Else
                                sOutput = "Kreditoren / " & sOriginName1
                            End If
                        Case "NTGL"
                            If sOriginName1 = "" Then
                                sOutput = "Finanzbuchhaltung"
                            Else
                                sOutput = "Finanzbuchhaltung / " & sOriginName1
                            End If
                        Case "NTSal", "NTSALPRO", "NTSAL"
                            If sOriginName1 = "" Then
                                sOutput = "Lohn"
                            Else
                                sOutput = "Lohn / " & sOriginName1
                            End If
                        Case "POS Setup", "NTCashPOS", "NTCashPOSFin", "NTCashFin"
                            If sOriginName1 = "" Then
                                sOutput = "POS Setup"
                            Else
                                sOutput = "POS Setup / " & sOriginName1
                            End If
                        Case "FA"
                            If sOriginName1 = "" Then
                                sOutput = "Fixed Assets"
                            Else
                                sOutput = "Fixed Assets / " & sOriginName1
                            End If
                    End Select
            End Select
        Catch ex As Exception
        End Try
        ' Any exception inside the Try returns whatever sOutput held, which is usually "".
        Return sOutput
    End Function

    Private Function CreateSQL(ByVal lNr As Integer) As String
        Dim sSQL As String = Nothing
        Dim lID As Integer
        Try
            ' Converting the integer to a string and back yields the same value, so lID always
            ' equals lNr.
            lID = CInt(Trim(CStr(lNr)))
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM [" & m_sTable & "] "
            sSQL = sSQL & "WHERE ([" & m_sTable & "].[BkgTranNr]=" & F.GVal(CStr(lID)) & ") "
            ' Ordering by voucher, transaction and voucher sequence keeps the lines of one
            ' transaction in booking order.
            sSQL = sSQL & "Order By [" & m_sTable & "].BkgVoucher, [" & m_sTable & "].BkgTranNr, [" & m_sTable & "].Bkgvouchseq;"
        Catch ex As Exception
        End Try
        ' Stays Nothing if building the string threw, so callers should allow for a null result.
        Return sSQL
    End Function

    Private Function CreateJournalR() As String
        Dim sReturn As String
        Dim sSQL As String = String.Empty
        Dim dDate As String
        Dim sorder As String
        Dim sDesc As String
        Dim fDateFirst As Boolean
        Dim ir As Integer
        Dim sOperator As String
        Dim sCriteria As String
        Dim sTable As String
        Dim fld As String

        Try
            ' The direction applies only to the chosen first sort key, and the voucher,
            ' transaction and sequence tie-breakers always sort ascending.
            If bDesc = True Then
                sDesc = "DESC"
            Else
                sDesc = "ASC"
            End If
            ' An empty Sort setting is forced to 0, which orders by entry date.
            If CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = "" Then CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = 0
            ' Values with no Case, such as 3, 7 or 18, fall to Case Else and order by voucher. For
            ' example, Sort = 1 with bDesc True gives "MLG005T.Bkgacctnum DESC,
            ' MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;".
            Select Case CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort
                Case 0
                    sorder = "MLG005T.BkgEntryDate " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 1
                    sorder = "MLG005T.Bkgacctnum " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 2
                    ' These keys are not prefixed with the table name, so the database resolves
                    ' them against MLG005T, the only table in the FROM clause.
                    sorder = "BkgacctnumOpp " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 4
                    sorder = "Bkgvouchergr " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 5
                    sorder = "Bkgvoudate " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 6
                    sorder = "Bkgtext " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 8
                    sorder = "BkgFCCode " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 9
                    sorder = "BkgExchRate " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 10
                    sorder = "BkgFCAmount " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 11
                    sorder = "BkgVATCode " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 12
                    sorder = "BkgVATBase " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 17
                    sorder = "[Date Entered] " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case 19
                    sorder = "[Date Updated] " & sDesc & ", MLG005T.BkgVoucher, MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
                Case Else
                    sorder = "BkgVoucher " & sDesc & ", MLG005T.BkgTranNr, MLG005T.Bkgvouchseq;"
            End Select
            ' The lower date bound is the current calendar start when the current year is active,
            ' and the previous one otherwise. The escaped "\/" keeps a literal slash whatever the
            ' culture's date separator is.
            If globalVarsGL.g_nActYearCurrent Then
                dDate = Format(DateTime.Parse(CStr(globalVarsGL.g_dActCalStart)), "MM\/dd\/yyyy")
            Else
                dDate = Format(DateTime.Parse(CStr(globalVarsGL.g_dPrevCalStart)), "MM\/dd\/yyyy")
            End If
            sSQL = "SELECT MLG005T.* FROM MLG005T "
            If globalVarsGL.g_bFilterFlag = True Then
                sSQL = sSQL & globalVarsGL.g_sSQLFilter
            Else
                If Not globalVarsGL.g_bTelvania Then
                    If g_nDatabaseType = 1 Then
                        ' Style 101 makes SQL Server read the string as mm/dd/yyyy, matching the
                        ' format built above. The other branch uses the #...# date literal form
                        ' instead.
                        sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & dDate & "',101))) "
                    Else
                        sSQL = sSQL & " WHERE ((MLG005T.Bkgentrydate >= #" & dDate & "#)) "
                    End If
                Else
                    If g_nDatabaseType = 1 Then
                        sSQL = sSQL & "WHERE ((MLG005T.Bkgentrydate >=CONVERT(DATETIME,'" & dDate & "',101))) "
                    Else
                        sSQL = sSQL & " WHERE ((MLG005T.Bkgentrydate >= #" & dDate & "#)) "
                    End If
                End If
            End If
            ' Keeps only the first line (sequence 1) of each voucher, so the journal lists one row
            ' per voucher.
            sSQL = sSQL & " AND ((MLG005T.Bkgvouchseq = 1 )) "
            sCriteria = String.Empty
            fld = String.Empty
            sTable = "MLG005T"
            ' Each checkbox chk2 through chk7 inside exp0 adds one BkgOrigin equality, and checked
            ' boxes are joined with OR. For example, checking chk2 and chk4 gives
            ' "((MLG005T.[BkgOrigin]= 2 OR MLG005T.[BkgOrigin]= 0)) ".
            For ir = 2 To 7
                If ir <> 8 Then
                    ' If exp0 or a checkbox cannot be found, the lookup yields Nothing and reading
                    ' Checked throws. The catch then returns the SQL built so far, without ORDER
                    ' BY.
                    If CType(Me.Controls("exp0").Controls("chk" & CStr(ir)), CheckBox).Checked Then
                        ' fDateFirst marks that the opening parentheses have been written. Later
                        ' matches only add " OR ".
                        If Not fDateFirst Then
                            fDateFirst = True
                            sCriteria = "(("
                            fld = "[BkgOrigin]"
                        Else
                            sCriteria = sCriteria & " OR "
                        End If
                        Select Case ir - 2
                            Case 0
                                sOperator = sTable & "." & fld & "= 2"
                            Case 1
                                sOperator = sTable & "." & fld & "= 3"
                            Case 2
                                sOperator = sTable & "." & fld & "= 0"
                            Case 3
                                sOperator = sTable & "." & fld & "= 5"
                            Case 4
                                sOperator = sTable & "." & fld & "= 24"
                            Case 5
                                sOperator = sTable & "." & fld & "= 12"
                            Case Else
                                sOperator = sTable & "." & fld & "<> 2 AND "
                                sOperator = sOperator & sTable & "." & fld & "<> 1 AND "
                                sOperator = sOperator & sTable & "." & fld & "<> 0 OR "
                                sOperator = sOperator & sTable & "." & fld & " Is Null"
                        End Select
                        sCriteria = sCriteria & sOperator
                    End If
                End If
            Next
            ' When no box is checked, no origin condition is added, so rows from every origin
            ' pass.
            If Len(sCriteria) > 0 Then
                sCriteria = sCriteria & ")) "
                ' sSQL is never empty at this point, so "AND " is always written before the
                ' criteria.
                If Len(sSQL) > 0 Then sSQL = sSQL & "AND "
                '!! if no sCriteria apply no filter !!!
                sSQL = sSQL & sCriteria
            End If
            sSQL = sSQL & " ORDER BY " & sorder
            sReturn = sSQL
        Catch ex As Exception
        End Try
        ' Returns sSQL directly, so an exception midway yields the partially built statement.
        Return sSQL
    End Function

    Private Function ApplyFilterMore() As String
        Dim sReturn As String
        Dim sSQL As String = String.Empty
        Dim sCriteria As String = String.Empty
        Dim fld As String = String.Empty
        Dim sTable As String = String.Empty
        Try
            ' The mode picks the base table, the MLG005 table or the combined view, with a "dbo."
            ' prefix when g_nDatabaseType is 1. Any other mode leaves sTable empty.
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
            sSQL = "SELECT " & sTable & ".* FROM " & sTable & " "
            ' The filter and sort strings are appended verbatim, so they must carry their own
            ' WHERE and ORDER BY keywords. There must also be a space between the filter and the
            ' sort, since none is inserted here.
            sSQL = sSQL & globalVarsGL.g_sSQLFilter
            sSQL = sSQL & globalVarsGL.g_sSQLSort
            sReturn = sSQL
        Catch ex As Exception
        End Try
        sReturn = sSQL
        Return sReturn
    End Function

#End Region

End Class
