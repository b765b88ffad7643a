' Builds the SQL text for the ledger list from the form's filters: a value typed in txtS10, an
' optional entry-date range from mskS0/mskS1, and a sort column chosen through
' g_GLDataFunctions.Sort with direction from bDesc. The A variants write date literals between #
' signs, while CreateSQLLedger1 and CreateSQLLedger3 write CONVERT(DATETIME,...,101) expressions.
' The A3/3 pair filters on BkgCC and the A1/1 pair on BkgAcctNum. When chk1 is ticked, each method
' calls CreateTableMLG005wT before reading from QMLG005wT or vw_GL_MLG005wT instead of MLG005.
' Only the query text is returned; running it is left to the caller.
Option Compare Text
Option Explicit On

Imports DevComponents.DotNetBar
Imports System.Windows
Imports System.Windows.Forms
Imports mivelor.DataAccess
Imports mivelor.messages
Imports ExtensionFuncs

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    ' GL SQLs

    Private Function CreateSQLLedgerA3() As String
        ' Filters on BkgCC and writes dates between # signs. Dates are written month first
        ' whatever the user's regional settings are.
        Dim sSQL As String = String.Empty

        Try
            Dim sOrderBy As String
            ' With chk1 clear, rows come straight from MLG005, and no table-building call is made.
            If Not chk1.Checked Then
                'ΕΦΑΡΜΟΓΗ ΟΧΙ ΕΛΕΓΧΟΥ ΦΕΡΕΓΓΥΩΝ
                sSQL = "Select * From MLG005"
                ' Doubling single quotes keeps the typed value inside one string literal, so A'B
                ' is sent as 'A''B'.
                sSQL = sSQL + " where ((MLG005.BkgCC ='" & txtS10.Text.Replace("'", "''") & "')) "
                ' Only text that IsDate accepts is used. Both dates give an inclusive range. One
                ' date gives a one-sided bound. No valid date, including empty masks, adds no date
                ' condition, so every entry date for the value is returned.
                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        sSQL = sSQL & "And ((MLG005.BkgEntryDate>=#"
                        ' The backslash makes the slash a literal character rather than the
                        ' culture's date separator. The fifth of March is therefore always written
                        ' as 03/05 followed by the four-digit year, matching the month-first order
                        ' expected between # signs.
                        sSQL = sSQL & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "And (MLG005.BkgEntryDate<=#"
                        sSQL = sSQL & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                    Else
                        ' This branch runs only when exactly one date is valid. Testing mskS1
                        ' first means the Else case below is reached only when mskS0 alone is
                        ' valid.
                        If IsDate(mskS1.Text) Then
                            sSQL = sSQL & "And ((MLG005.BkgEntryDate "
                            sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                        Else
                            sSQL = sSQL & "And ((MLG005.BkgEntryDate "
                            sSQL = sSQL & ">=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                        End If
                    End If
                End If
            Else
                'ΕΦΑΡΜΟΓΗ ΜΕ ΕΛΕΓΧΟ ΦΕΡΕΓΓΥΩΝ
                'Δημιουργία Πίνακα MLG005wT

                CreateTableMLG005wT()
                ' CreateTableMLG005wT has already been called at this point, so whatever it
                ' prepares exists while the text is being built, before the caller runs the query.
                sSQL = "SELECT QMLG005wT.* FROM QMLG005wT "
                sSQL = sSQL + "WHERE ((QMLG005wT.BkgCC='" & txtS10.Text.Replace("'", "''") & "')) "
                'Αν έχουν δοθεί και ημερομηνίες
                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate"
                        sSQL = sSQL & ">=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "And (QMLG005wT.BkgEntryDate"
                        sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                    Else
                        If IsDate(mskS1.Text) Then
                            sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate "
                            sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                        Else
                            sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate >=#"
                            sSQL = sSQL & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                        End If
                    End If
                End If
            End If
            ' Every path above ends with a space or a closing parenthesis, so ORDER BY always
            ' follows a complete WHERE clause.
            sSQL = sSQL & " ORDER BY "
            ' The direction applies only to the primary sort column. The BkgVoucher and BkgTranNr
            ' tie-breakers carry no keyword and so stay in the database's default ascending order.
            If bDesc Then
                sOrderBy = "DESC"
            Else
                sOrderBy = "ASC"
            End If
            ' Sort values 0, 3 to 8, and 10 to 12 pick a column. Any other value, including 1, 2
            ' and 9, falls back to BkgEntryDate. For example, Sort 7 with bDesc True gives "ORDER
            ' BY Bkgamountdebit DESC, BkgVoucher, BkgTranNr;".
            Select Case g_GLDataFunctions.Sort
                Case 0
                    sSQL = sSQL & "BkgAcctnumOpp " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 3
                    sSQL = sSQL & "BkgVoucher " & sOrderBy & ", BkgTranNr;"
                Case 4
                    sSQL = sSQL & "BkgVouchergr " & sOrderBy & ", Bkgvoucher, BkgTranNr;"
                Case 5
                    sSQL = sSQL & "Bkgvoudate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 6
                    sSQL = sSQL & "Bkgtext " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 7
                    sSQL = sSQL & "Bkgamountdebit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 8
                    sSQL = sSQL & "Bkgamountcredit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 10
                    sSQL = sSQL & "BkgFCCode " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 11
                    sSQL = sSQL & "BkgExchRate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 12
                    sSQL = sSQL & "BkgFCAmount " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case Else
                    sSQL = sSQL & "BkgEntryDate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            ' Assigned in Finally. An exception anywhere above is passed on to the caller
            ' instead of returning the text built up to that point.
            CreateSQLLedgerA3 = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Does the same job as CreateSQLLedgerA3 on BkgCC, but uses unqualified column names and
    ''' CONVERT style 101, which reads the string as mm/dd/yyyy. Both source tables therefore share
    ''' one WHERE clause.
    ''' </summary>
    Private Function CreateSQLLedger3() As String
        Dim sSQL As String = String.Empty
        Try
            Dim sOrderBy As String
            ' The table-building call must come before the SELECT text so that vw_GL_MLG005wT
            ' reads what it prepares. With chk1 clear, MLG005 is read directly.
            If chk1.Checked Then
                CreateTableMLG005wT()
                sSQL = "SELECT * FROM vw_GL_MLG005wT "
            Else
                sSQL = "SELECT * From MLG005 "
            End If
            ' The outer parenthesis opened here is left unclosed on purpose. Each of the three
            ' branches below supplies the closing parenthesis, so editing one branch means
            ' recounting the parentheses in all three.
            sSQL = sSQL + "WHERE ((BkgCC ='" & txtS10.Text.Replace("'", "''") & "') "

            If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                    ' The two bounds share one pair of parentheses here. The extra ")" at the end
                    ' of the next line closes both that pair and the outer one opened for BkgCC.
                    sSQL = sSQL & "AND (BkgEntryDate>=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101) "
                    sSQL = sSQL & "AND BkgEntryDate<=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101))) "
                Else
                    If IsDate(mskS1.Text) Then
                        sSQL = sSQL & "AND ((BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101)))) "
                    Else
                        sSQL = sSQL & "AND ((BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101)))) "
                    End If
                End If
            Else
                ' With no valid date, this single ")" closes the parenthesis left open by the
                ' BkgCC condition.
                sSQL = sSQL & ") "
            End If
            sSQL = sSQL & " ORDER BY "
            If bDesc Then
                sOrderBy = "DESC"
            Else
                sOrderBy = "ASC"
            End If
            ' The sort mapping is the same as in CreateSQLLedgerA3, so a change to the sort
            ' columns has to be made in all four methods.
            Select Case g_GLDataFunctions.Sort
                Case 0
                    sSQL = sSQL & "BkgAcctnumOpp " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 3
                    sSQL = sSQL & "BkgVoucher " & sOrderBy & ", BkgTranNr;"
                Case 4
                    sSQL = sSQL & "BkgVouchergr " & sOrderBy & ", Bkgvoucher, BkgTranNr;"
                Case 5
                    sSQL = sSQL & "Bkgvoudate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 6
                    sSQL = sSQL & "Bkgtext " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 7
                    sSQL = sSQL & "Bkgamountdebit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 8
                    sSQL = sSQL & "Bkgamountcredit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 10
                    sSQL = sSQL & "BkgFCCode " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 11
                    sSQL = sSQL & "BkgExchRate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 12
                    sSQL = sSQL & "BkgFCAmount " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case Else
                    sSQL = sSQL & "BkgEntryDate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            CreateSQLLedger3 = sSQL
        End Try
    End Function


    ''' <summary>
    ''' Same as CreateSQLLedgerA3, except the typed value is matched against the BkgAcctNum column
    ''' instead of BkgCC.
    ''' </summary>
    Private Function CreateSQLLedgerA1() As String
        Dim sSQL As String = String.Empty

        Try
            Dim sOrderBy As String
            If Not chk1.Checked Then
                'ΕΦΑΡΜΟΓΗ ΟΧΙ ΕΛΕΓΧΟΥ ΦΕΡΕΓΓΥΩΝ
                sSQL = "Select * From MLG005"
                ' Uses the same quote doubling as the BkgCC version, so an account value
                ' containing an apostrophe still forms one literal.
                sSQL = sSQL + " where ((MLG005.BkgAcctNum ='" & txtS10.Text.Replace("'", "''") & "')) "
                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        sSQL = sSQL & "And ((MLG005.BkgEntryDate>=#"
                        sSQL = sSQL & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "And (MLG005.BkgEntryDate<=#"
                        sSQL = sSQL & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                    Else
                        If IsDate(mskS1.Text) Then
                            sSQL = sSQL & "And ((MLG005.BkgEntryDate "
                            sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                        Else
                            sSQL = sSQL & "And ((MLG005.BkgEntryDate "
                            sSQL = sSQL & ">=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                        End If
                    End If
                End If
            Else
                'ΕΦΑΡΜΟΓΗ ΜΕ ΕΛΕΓΧΟ ΦΕΡΕΓΓΥΩΝ
                'Δημιουργία Πίνακα MLG005wT

                CreateTableMLG005wT()
                sSQL = "SELECT QMLG005wT.* FROM QMLG005wT "
                ' Reads QMLG005wT, which is available only after the CreateTableMLG005wT call just
                ' above it.
                sSQL = sSQL + "WHERE ((QMLG005wT.Bkgacctnum='" & txtS10.Text.Replace("'", "''") & "')) "
                'Αν έχουν δοθεί και ημερομηνίες
                If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                    If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                        sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate"
                        sSQL = sSQL & ">=#" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#) "
                        sSQL = sSQL & "And (QMLG005wT.BkgEntryDate"
                        sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                    Else
                        If IsDate(mskS1.Text) Then
                            sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate "
                            sSQL = sSQL & "<=#" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "#))"
                        Else
                            sSQL = sSQL & "And ((QMLG005wT.BkgEntryDate >=#"
                            sSQL = sSQL & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "#))"
                        End If
                    End If
                End If
            End If
            sSQL = sSQL & " ORDER BY "
            If bDesc Then
                sOrderBy = "DESC"
            Else
                sOrderBy = "ASC"
            End If
            Select Case g_GLDataFunctions.Sort
                Case 0
                    sSQL = sSQL & "BkgAcctnumOpp " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 3
                    sSQL = sSQL & "BkgVoucher " & sOrderBy & ", BkgTranNr;"
                Case 4
                    sSQL = sSQL & "BkgVouchergr " & sOrderBy & ", Bkgvoucher, BkgTranNr;"
                Case 5
                    sSQL = sSQL & "Bkgvoudate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 6
                    sSQL = sSQL & "Bkgtext " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 7
                    sSQL = sSQL & "Bkgamountdebit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 8
                    sSQL = sSQL & "Bkgamountcredit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 10
                    sSQL = sSQL & "BkgFCCode " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 11
                    sSQL = sSQL & "BkgExchRate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 12
                    sSQL = sSQL & "BkgFCAmount " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case Else
                    sSQL = sSQL & "BkgEntryDate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            CreateSQLLedgerA1 = sSQL
        End Try
    End Function

    ''' <summary>
    ''' Filters on BkgAcctNum using CONVERT dates, like CreateSQLLedger3, and also restricts
    ''' BkgOrigin according to checkboxes chk2 to chk7 inside the exp0 container.
    ''' </summary>
    Private Function CreateSQLLedger1() As String
        ' Records whether any origin checkbox has been seen yet. It starts False, so the first
        ' ticked box opens the group and later ones add OR.
        Dim bFound As Boolean
        Dim sSQL As String = String.Empty
        Try
            Dim sOrderBy As String
            If chk1.Checked Then
                CreateTableMLG005wT()
                sSQL = "SELECT * FROM vw_GL_MLG005wT "
            Else
                sSQL = "SELECT * From MLG005 "
            End If
            ' Unlike CreateSQLLedger3, this WHERE condition is closed at once. Each date branch
            ' below therefore adds its own balanced parentheses.
            sSQL = sSQL + "WHERE ((BkgAcctNum ='" & txtS10.Text.Replace("'", "''") & "')) "

            If IsDate(mskS0.Text) Or IsDate(mskS1.Text) Then
                If IsDate(mskS0.Text) And IsDate(mskS1.Text) Then
                    ' Both bounds are inclusive and written with style 101, so the fifth of March
                    ' is passed as 03/05 followed by the year.
                    sSQL = sSQL & "AND ((BkgEntryDate>=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101)) "
                    sSQL = sSQL & "AND (BkgEntryDate<=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101))) "
                Else
                    If IsDate(mskS1.Text) Then
                        sSQL = sSQL & "AND ((BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(mskS1.Text), "MM\/dd\/yyyy") & "',101))) "
                    Else
                        sSQL = sSQL & "AND ((BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(mskS0.Text), "MM\/dd\/yyyy") & "',101))) "
                    End If
                End If
            End If

            'Λογιστικό Αντικείμενο
            Dim sTemp As String = String.Empty
            Dim sExp As String = String.Empty
            Dim sField As String = String.Empty
            ' i runs from 2 up to 7, one pass for each origin checkbox. The loop stops when i
            ' reaches 8.
            Dim i As Int16 = 2
            While i <> 8
                'Αν Είναι έλεγμένα στα Φίλτρα
                If CType(Controls.Item("exp0").Controls.Item("chk" & CStr(i)), System.Windows.Forms.CheckBox).Checked Then
                    'Αν είναι το πρώτο  
                    If Not bFound Then
                        bFound = True
                        ' Opens two parentheses that are closed only after the loop. They keep the
                        ' OR list grouped so it cannot mix with the AND conditions before it.
                        sExp = "(("
                        sField = "[BkgOrigin]"
                    Else
                        sExp = sExp & " OR "
                    End If
                    ' Subtracting 2 maps the boxes to origin codes: chk2 to 2, chk3 to 3, chk4 to
                    ' 0, chk5 to 5, chk6 to 24 and chk7 to 12.
                    Select Case i - 2
                        Case 0
                            sTemp = sField & "= 2"
                        Case 1
                            sTemp = sField & "= 3"
                        Case 2
                            sTemp = sField & "= 0"
                        Case 3
                            sTemp = sField & "= 5"
                        Case 4
                            sTemp = sField & "= 24"
                        Case 5
                            sTemp = sField & "= 12"
                        Case Else
                            sTemp = sField & "<> 2 AND "
                            sTemp = sTemp & sField & "<> 1 AND "
                            sTemp = sTemp & sField & "<> 0 OR "
                            sTemp = sTemp & sField & " Is Null"
                    End Select
                    ' Each ticked box adds exactly one comparison. Two ticked boxes, chk2 and
                    ' chk4, build "(([BkgOrigin]= 2 OR [BkgOrigin]= 0".
                    sExp += sTemp
                End If
                i = i + 1
            End While

            ' The group is closed and joined with AND only if at least one box was ticked. With
            ' none ticked, BkgOrigin is not filtered. In the chk2 and chk4 example, the query
            ' gains "AND (([BkgOrigin]= 2 OR [BkgOrigin]= 0)) ".
            If Len(sExp) > 0 Then
                sExp = sExp & ")) "
                If Len(sSQL) > 0 Then
                    sSQL = sSQL & "AND "
                End If
                sSQL = sSQL & sExp
            End If

            ' The sort clause comes after the origin filter, so the filter must be complete before
            ' ORDER BY is appended.
            sSQL = sSQL & " ORDER BY "
            If bDesc Then
                sOrderBy = "DESC"
            Else
                sOrderBy = "ASC"
            End If
            Select Case g_GLDataFunctions.Sort
                Case 0
                    sSQL = sSQL & "BkgAcctnumOpp " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 3
                    sSQL = sSQL & "BkgVoucher " & sOrderBy & ", BkgTranNr;"
                Case 4
                    sSQL = sSQL & "BkgVouchergr " & sOrderBy & ", Bkgvoucher, BkgTranNr;"
                Case 5
                    sSQL = sSQL & "Bkgvoudate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 6
                    sSQL = sSQL & "Bkgtext " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 7
                    sSQL = sSQL & "Bkgamountdebit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 8
                    sSQL = sSQL & "Bkgamountcredit " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 10
                    sSQL = sSQL & "BkgFCCode " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 11
                    sSQL = sSQL & "BkgExchRate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case 12
                    sSQL = sSQL & "BkgFCAmount " & sOrderBy & ", BkgVoucher, BkgTranNr;"
                Case Else
                    sSQL = sSQL & "BkgEntryDate " & sOrderBy & ", BkgVoucher, BkgTranNr;"
            End Select
        Catch ex As Exception
            Throw
        Finally
            ' This Finally assignment follows the same pattern as CreateSQLLedgerA3, so a failure
            ' while reading a checkbox above reaches the caller as an exception.
            CreateSQLLedger1 = sSQL
        End Try
    End Function

End Class
