' Builds the SQL SELECT text for a list of ledger postings, either from one quick-search box or
' from the filter panel's date, text and check box controls. Both functions choose the source
' table or view from the global filter mode and database type. They build the ORDER BY list from a
' sort code, keep only rows whose Bkgvouchseq is 1, and append conditions to that base clause.
' They return the command text and never raise, because any exception is caught and the text built
' so far is returned. Option Compare Text makes the file's = and <> string comparisons
' case-insensitive.
Option Compare Text

Imports mivelor.Classes.GL.GLObjects
Imports mivelor.Classes.GL.GLError
Imports mivelor.Classes.GL

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the txtSearch text as a prefix against six fields at once, ORed together, and always
    ''' sorts the primary column descending using the form's m_nSort code.
    ''' </summary>
    Private Function ApplyFilterSearch() As String
        Dim sSQLCmd As String = String.Empty
        Dim nCtr As Short
        Dim nDataType As Short
        Dim sField As String = String.Empty
        Dim sComparator As String = String.Empty
        Dim sCriteria As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSorted As String
        Dim sDateField As String
        Dim sSubtotal1 As String

        Try
            ' With g_nDatabaseType 1 the name gets the dbo. schema prefix, and mode 2 uses a view
            ' instead of the query name used otherwise; a mode outside 0 to 2 leaves sTable empty.
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "MLG005T"
                    Else
                        sTable = "MLG005T"
                    End If
                Case 1
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "MLG005"
                    Else
                        sTable = "MLG005"
                    End If
                Case 2
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "vw_GL_MLG005wT"
                    Else
                        sTable = "QMLG005wT"
                    End If
            End Select

            ' The search result always descends on its first sort column, while ApplyFilter takes
            ' the direction from bDesc.
            sSorted = "DESC"

            ' Each code picks the leading sort column, then voucher, transaction number and
            ' voucher sequence follow as ascending tie-breakers, and a semicolon ends the
            ' statement. For example, code 1 on database type 1 gives "dbo.MLG005.Bkgacctnum DESC,
            ' dbo.MLG005.BkgVoucher, dbo.MLG005.BkgTranNr, dbo.MLG005.Bkgvouchseq;". Codes not
            ' listed, such as 3 or 7, fall to Case Else.
            Select Case m_nSort

                Case 0
                    sSubtotal1 = "" & sTable & ".BkgEntryDate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 1
                    sSubtotal1 = "" & sTable & ".Bkgacctnum " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 2
                    sSubtotal1 = "BkgacctnumOpp " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 4
                    sSubtotal1 = "Bkgvouchergr " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 5
                    sSubtotal1 = "Bkgvoudate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 6
                    sSubtotal1 = "Bkgtext " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 8
                    sSubtotal1 = "BkgFCCode " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 9
                    sSubtotal1 = "BkgExchRate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 10
                    sSubtotal1 = "BkgFCAmount " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 11
                    sSubtotal1 = "BkgVATCode " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 12
                    sSubtotal1 = "BkgVATBase " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 17
                    sSubtotal1 = "[Date Entered] " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 19
                    sSubtotal1 = "[Date Updated] " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                ' BkgVoucher leads here, so it is left out of the tie-breakers that follow.
                Case Else
                    'sortedby voucher
                    sSubtotal1 = "BkgVoucher " & sSorted & ", " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
            End Select

            ' Date.Parse reads the stored calendar start in the current culture; if that throws,
            ' the Catch ends the function while sSQLCmd is still empty.
            If globalVarsGL.g_nActYearCurrent Then
                sDateField = Format(Date.Parse(CStr(globalVarsGL.g_dActCalStart)), "MM\/dd\/yyyy")
            Else
                sDateField = Format(Date.Parse(CStr(globalVarsGL.g_dPrevCalStart)), "MM\/dd\/yyyy")
            End If

            sSQLCmd = "SELECT " & sTable & ".* FROM " & sTable & " "
            ' This base clause means sSQLCmd is never empty below, so the length check always adds
            ' a connector before each new condition.
            sSQLCmd = sSQLCmd & "WHERE (" & sTable & ".Bkgvouchseq = 1) "

            ' The search text does not change inside the loop, so either all six fields get a
            ' clause or none do.
            For nCtr = 0 To 5

                If Len(Me.txtSearch.Text) > 0 Then

                    ' The six passes test the fields that GetFieldName returns for indices 1, 4,
                    ' 5, 15, 6 and 0, in that order.
                    Select Case nCtr
                        Case 0
                            sField = g_GLDataFunctions.GetFieldName(1)

                        Case 1
                            sField = g_GLDataFunctions.GetFieldName(4)

                        Case 2
                            sField = g_GLDataFunctions.GetFieldName(5)

                        Case 3
                            sField = g_GLDataFunctions.GetFieldName(15)

                        Case 4
                            sField = g_GLDataFunctions.GetFieldName(6)

                        Case 5
                            sField = g_GLDataFunctions.GetFieldName(0)

                    End Select

                    sComparator = "LIKE"

                    Select Case nCtr
                        Case 0, 1, 6, 7
                            nDataType = 0
                        Case 8, 9
                            nDataType = 2
                        Case Else
                            nDataType = 1
                    End Select

                    sCriteria = Me.txtSearch.Text

                    ' The first clause opens "AND (" and the later ones join with "OR ", so the
                    ' six LIKE tests form one group that is ANDed with the voucher sequence test;
                    ' the group's parenthesis is closed after the loop.
                    If F.Length(sSQLCmd) > 0 Then
                        If nCtr = 0 Then
                            sSQLCmd = sSQLCmd & "AND ("
                        Else
                            sSQLCmd = sSQLCmd & "OR "
                        End If
                    End If

                    sSQLCmd = sSQLCmd & "(" & sTable & ".[" & sField & "] " & sComparator
                    ' The text is trimmed, each single quote is doubled and % is appended, which
                    ' gives a prefix match. For example, O'Br becomes LIKE'O''Br%'. Text made only
                    ' of spaces becomes LIKE'%', which matches any non-null value.
                    sSQLCmd = sSQLCmd & "'" & Replace(Trim(sCriteria), "'", "''") & "%') "

                End If

            Next

            ' sCriteria is set only when the clauses were written, so the parenthesis opened by
            ' "AND (" is closed exactly when it exists.
            If sCriteria <> "" Then
                sSQLCmd = sSQLCmd & ") ORDER BY " & sSubtotal1
            Else
                sSQLCmd = sSQLCmd & " ORDER BY " & sSubtotal1
            End If

            ApplyFilterSearch = sSQLCmd

        Catch ex As Exception
        End Try

        ' If an exception was caught, this returns whatever part of the command had been built by
        ' then.
        ApplyFilterSearch = sSQLCmd
    End Function

    ''' <summary>
    ''' Builds the SELECT from the controls inside the exp0 container: date ranges, text or numeric
    ''' ranges and BkgOrigin check boxes, all ANDed onto the voucher sequence test and ordered by
    ''' the filter's sort code.
    ''' </summary>
    Private Function ApplyFilter() As String
        Dim sSQLCmd As String = String.Empty
        Dim bInserted As Boolean
        Dim nCtr As Short
        Dim nDataType As Short
        Dim sField As String = String.Empty
        Dim sComparator As String = String.Empty
        Dim sCriteria As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sVoucher As String = String.Empty
        Dim sSubtotal1 As String
        Dim sSorted As String
        Dim sDateField As String

        Try
            Select Case globalVarsGL.g_nFilterMode
                Case 0
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "MLG005T"
                    Else
                        sTable = "MLG005T"
                    End If
                Case 1
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "MLG005"
                    Else
                        sTable = "MLG005"
                    End If
                Case 2
                    If g_nDatabaseType = 1 Then
                        sTable = "dbo." & "vw_GL_MLG005wT"
                    Else
                        sTable = "QMLG005wT"
                    End If
            End Select

            ' The direction applies only to the leading sort column; the tie-breakers stay
            ' ascending.
            If bDesc = True Then
                sSorted = "DESC"
            Else
                sSorted = "ASC"
            End If

            ' The CType throws InvalidCastException if g_GLDataFunctions is not a
            ' zalnoRex.GLFilters; the Catch then returns an empty string. The sort codes map to
            ' the same columns as in ApplyFilterSearch.
            Select Case CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort
                Case 0 'Date entered
                    sSubtotal1 = "" & sTable & ".BkgEntryDate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                                 sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 1 'Account Number
                    sSubtotal1 = "" & sTable & ".Bkgacctnum " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                                 sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 2 'Bkgacctnumopp
                    sSubtotal1 = "BkgacctnumOpp " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                        sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 4
                    sSubtotal1 = "Bkgvouchergr " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                        sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 5
                    sSubtotal1 = "Bkgvoudate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                        sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 6 'Description
                    sSubtotal1 = "Bkgtext " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                        sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 8 'FC code
                    sSubtotal1 = "BkgFCCode " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 9 'Exchange rate
                    sSubtotal1 = "BkgExchRate " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 10 'FC amount
                    sSubtotal1 = "BkgFCAmount " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 11 'Bkg VAT Code
                    sSubtotal1 = "BkgVATCode " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case 12 'Bkg VAT base
                    sSubtotal1 = "BkgVATBase " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                            sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"

                Case 17 'Date entered
                    sSubtotal1 = "[Date Entered] " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                                 sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"

                Case 19 'Last Update
                    sSubtotal1 = "[Date Updated] " & sSorted & ", " & sTable & ".BkgVoucher, " & _
                                 sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
                Case Else
                    'sortedby voucher
                    sSubtotal1 = "BkgVoucher " & sSorted & ", " & sTable & ".BkgTranNr, " & sTable & ".Bkgvouchseq;"
            End Select

            If globalVarsGL.g_nActYearCurrent Then
                sDateField = Format(Date.Parse(CStr(globalVarsGL.g_dActCalStart)), "MM\/dd\/yyyy")
            Else
                sDateField = Format(Date.Parse(CStr(globalVarsGL.g_dPrevCalStart)), "MM\/dd\/yyyy")
            End If

            sSQLCmd = "SELECT " & sTable & ".* FROM " & sTable & " "
            ' With this clause in place, every later condition is joined by AND.
            sSQLCmd = sSQLCmd & "WHERE (" & sTable & ".Bkgvouchseq = 1 ) "

            'Interval Values
            For nCtr = 0 To 3
                ' mskS0 to mskS3 form two ranges: 0 and 1 are the lower and upper bounds on field
                ' 2, and 2 and 3 the bounds on field 3. A box whose text IsDate rejects adds
                ' nothing, so either bound of a range can be left open.
                If IsDate(Me.Controls.Item("exp0").Controls.Item("mskS" & CStr(nCtr)).Text) Then

                    Select Case nCtr
                        Case 0, 1
                            sField = g_GLDataFunctions.GetFieldName(2)

                        Case 2, 3
                            sField = g_GLDataFunctions.GetFieldName(3)
                    End Select

                    Select Case nCtr
                        Case 0, 2
                            sComparator = ">="
                        Case 1, 3
                            sComparator = "<="
                    End Select

                    sCriteria = Me.Controls.Item("exp0").Controls.Item("mskS" & CStr(nCtr)).Text

                    If F.Length(sSQLCmd) > 0 Then
                        sSQLCmd = sSQLCmd & "AND "
                    End If

                    ' On database type 1, CONVERT style 101 reads mm/dd/yyyy, which matches the
                    ' format string; its escaped slashes stay slashes whatever the culture's date
                    ' separator. Other databases get a #mm/dd/yyyy# literal. Date.Parse reads the
                    ' box text in the current culture.
                    If g_nDatabaseType = 1 Then
                        sSQLCmd = sSQLCmd & "(" & sTable & ".[" & sField & "]" & _
                            sComparator & "CONVERT(DATETIME,'" & Format(Date.Parse(sCriteria), "MM\/dd\/yyyy") & _
                            "',101)) "
                    Else
                        sSQLCmd = sSQLCmd & "((" & sTable & ".[" & sField & "]" & _
                            sComparator & "#" & Format(Date.Parse(sCriteria), "MM\/dd\/yyyy") & _
                            "#)) "
                    End If


                End If
            Next

            'String values
            For nCtr = 0 To 14
                ' txtS6, txtS7 and txtS10 are skipped, so they never add a condition. The
                ' remaining boxes pair up as lower and upper bounds per field.
                If nCtr <> 10 And nCtr <> 6 And nCtr <> 7 Then
                    If Len(Me.Controls.Item("exp0").Controls.Item("txtS" & CStr(nCtr)).Text) > 0 Then

                        ' The pairs map to the fields that GetFieldName returns for indices 1, 4,
                        ' 5, 6, 20 and 21.
                        Select Case nCtr
                            Case 0, 1
                                sField = g_GLDataFunctions.GetFieldName(1)

                            Case 2, 3
                                sField = g_GLDataFunctions.GetFieldName(4)

                            Case 4, 5
                                sField = g_GLDataFunctions.GetFieldName(5)

                            Case 6, 7
                                sField = g_GLDataFunctions.GetFieldName(15)

                            Case 8, 9
                                sField = g_GLDataFunctions.GetFieldName(6)

                            Case 11, 12
                                sField = g_GLDataFunctions.GetFieldName(20)

                            Case 13, 14
                                sField = g_GLDataFunctions.GetFieldName(21)
                        End Select

                        ' Even boxes of a pair give the lower bound and odd boxes the upper bound.
                        ' Boxes 8 and 9 both give a LIKE prefix test on the same field, so when
                        ' both are filled they are ANDed and both must match.
                        Select Case nCtr

                            Case 0, 2, 4, 6, 11, 13
                                sComparator = ">="
                            Case 1, 3, 5, 7, 12, 14
                                sComparator = "<="
                            Case 8, 9
                                sComparator = "LIKE"
                        End Select


                        ' Type 0 (boxes 0 and 1) is tried as a number first, type 2 (boxes 8 and
                        ' 9) becomes a prefix pattern, and every other box becomes a quoted
                        ' literal.
                        Select Case nCtr
                            Case 0, 1, 6, 7
                                nDataType = 0
                            Case 8, 9
                                nDataType = 2
                            Case Else
                                nDataType = 1
                        End Select


                        sCriteria = Me.Controls.Item("exp0").Controls.Item("txtS" & CStr(nCtr)).Text

                        If F.Length(sSQLCmd) > 0 Then
                            sSQLCmd = sSQLCmd & "AND "
                        End If

                        sSQLCmd = sSQLCmd & "((" & sTable & ".[" & sField & "] " & sComparator
                        If nDataType = 0 Then
                            Dim dNumber As Decimal
                            ' NumberStyles.Float with the invariant culture accepts a sign, a
                            ' period decimal point and an exponent, but no group separators. So
                            ' 1e3 is written unquoted as 1000, while 1,000 fails and is written as
                            ' the quoted text '1,000'.
                            If Decimal.TryParse(Trim(sCriteria), System.Globalization.NumberStyles.Float, _
                                    System.Globalization.CultureInfo.InvariantCulture, dNumber) Then
                                ' A parsed number is written unquoted in invariant form, so the
                                ' decimal point is always a period whatever the user's culture.
                                sSQLCmd = sSQLCmd & " " & dNumber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) "
                            Else
                                sSQLCmd = sSQLCmd & "'" & Replace(sCriteria, "'", "''") & "')) "
                            End If
                        ElseIf nDataType = 1 Then
                            ' A range literal keeps its spaces here, while the LIKE pattern below
                            ' is trimmed first.
                            sSQLCmd = sSQLCmd & "'" & Replace(sCriteria, "'", "''") & "')) "
                        Else
                            sSQLCmd = sSQLCmd & "'" & Replace(Trim(sCriteria), "'", "''") & "%')) "
                        End If

                    End If
                End If
            Next

            ' Each checked box from chk2 to chk7 adds one BkgOrigin equality, and these are ORed
            ' together: chk2 gives 2, chk3 gives 3, chk4 gives 0, chk5 gives 5, chk6 gives 24 and
            ' chk7 gives 12.
            For nCtr = 2 To 7
                If nCtr <> 8 Then
                    ' The CType throws if the named control is not a CheckBox; the Catch then
                    ' returns the date and text conditions built so far, without ORDER BY.
                    If CType(Me.Controls.Item("exp0").Controls.Item("chk" & CStr(nCtr)), CheckBox).Checked Then
                        ' The first checked box opens the group and sets the column name once, and
                        ' each later box is prefixed with " OR ".
                        If Not bInserted Then
                            bInserted = True
                            sVoucher = "(("
                            sField = "[BkgOrigin]"
                        Else
                            sVoucher = sVoucher & " OR "
                        End If

                        Select Case nCtr

                            Case 2
                                sCriteria = sTable & "." & sField & "= 2"

                            Case 3
                                sCriteria = sTable & "." & sField & "= 3"

                            Case 4
                                sCriteria = sTable & "." & sField & "= 0"

                            Case 5
                                sCriteria = sTable & "." & sField & "= 5"

                            Case 6
                                sCriteria = sTable & "." & sField & "= 24"

                            Case 7
                                sCriteria = sTable & "." & sField & "= 12"

                            Case Else
                                sCriteria = sTable & "." & sField & "<> 2 AND "
                                sCriteria = sCriteria & sTable & "." & sField & "<> 1 AND "
                                sCriteria = sCriteria & sTable & "." & sField & "<> 0 OR "
                                sCriteria = sCriteria & sTable & "." & sField & " Is Null"
                        End Select

                        sVoucher = sVoucher & sCriteria
                    End If
                End If
            Next

            ' The outer parentheses keep the ORs from binding against the earlier AND conditions.
            ' For example, with chk2 and chk4 checked on table MLG005 this appends "AND
            ' ((MLG005.[BkgOrigin]= 2 OR MLG005.[BkgOrigin]= 0)) ". When no box is checked, no
            ' origin condition is added.
            If Len(sVoucher) > 0 Then
                sVoucher = sVoucher & ")) "
                If Len(sSQLCmd) > 0 Then sSQLCmd = sSQLCmd & "AND "
                sSQLCmd = sSQLCmd & sVoucher
            End If

            ' The sort list already ends with a semicolon, so the ORDER BY completes the
            ' statement.
            sSQLCmd = sSQLCmd & " ORDER BY " & sSubtotal1

            ApplyFilter = sSQLCmd

        Catch ex As Exception
        End Try

        ' If an exception was caught, this returns the partial command text, or an empty string if
        ' the failure came before the SELECT was started.
        ApplyFilter = sSQLCmd
    End Function

End Class
