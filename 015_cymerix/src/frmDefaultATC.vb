' Lets the user keep a list of default ATC rows, stored in the MLGATCe table, in a four-column
' grid: ATC, nature, tax rate and tax base. On load, LoadGridNames fills the shared arrGrdCol
' layout, ShowData builds the grid columns from it, and ShowRecord adds the stored rows. lkp0 adds
' a code picked from a lookup over MLGATC and fills in its nature and rate; its tax base is debits
' minus credits on the code's account for the month of dDateFilter. Saving deletes every row of
' the table and then inserts the grid rows, so the table ends up matching the grid.
Option Strict Off
Option Explicit On


Imports DevComponents.DotNetBar


Public Class frmDefaultATC
    ''' <summary>
    ''' The saved defaults live here; the lookup in lkp0_Click reads codes from MLGATC instead.
    ''' </summary>
    Private m_sTable As String = "MLGATCe"
    ''' <summary>
    ''' Must be set before lkp0 is clicked, since its year and month choose the bookkeeping range
    ''' used for the tax base.
    ''' </summary>
    Public dDateFilter As Date
    
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click

        Try
            ' Case 0 closes without saving, case 1 saves and then closes, and case 2 drops the
            ' selected row and enables cmd1 so the removal can be saved. Any exception, including
            ' one rethrown by Updatedefault, is swallowed here; after a failed save Me.Close is
            ' skipped and the form stays open.
            Select Case F.GVal(sender.name)
                Case 0
                    Me.Close()
                Case 1
                    Updatedefault()
                    Me.Close()
                Case 2
                    grd0.Rows.RemoveAt(grd0.CurrentRow.Index)
                    Me.cmd1.Enabled = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Updatedefault()
        Dim s_SQLStatement As String = String.Empty

        Try
            ' With an empty grid nothing is deleted or inserted, so removing every row and saving
            ' leaves the table as it was.
            If grd0.RowCount > 0 Then
                ' Access needs the DELETE * form, while other databases take a plain DELETE FROM.
                If g_nDatabaseType = eDatabaseType.Access Then
                    s_SQLStatement = "DELETE * FROM " & m_sTable & " "
                Else
                    s_SQLStatement = "DELETE FROM " & m_sTable & " "
                End If
                ' The whole table is cleared before the loop re-inserts one row per grid row.
                BLLDF.ExecuteSQL(1, s_SQLStatement)

                For i As Integer = 0 To grd0.Rows.Count - 1
                    ' A new field builder is made for each row, so field values do not carry over
                    ' from the previous row.
                    Dim ioCreateDefaultField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    ioCreateDefaultField.SetSQLFields("ATC", F.Left(Trim(grd0.Item(0, i).Value), 50), 1)
                    ioCreateDefaultField.SetSQLFields("ATCnature", F.Left(Trim(grd0.Item(1, i).Value), 50), 1)
                    ' Grid column 3 is the tax base and column 2 the tax rate, following the
                    ' column order set in LoadGridNames. Values are trimmed and cut to 50
                    ' characters, or 10 for the rate.
                    ioCreateDefaultField.SetSQLFields("ATCTaxBase", F.Left(Trim(grd0.Item(3, i).Value), 50), 0)
                    ioCreateDefaultField.SetSQLFields("ATCTaxRate", F.Left(Trim(grd0.Item(2, i).Value), 10), 0)
                    ' arrField is shared state, so it is reset before each row's fields are read
                    ' into it.
                    arrField = Nothing
                    arrField = ioCreateDefaultField.GetSQLFields()
                    BLLDF.AddData(1, arrField, m_sTable)
                Next

            End If
        Catch ex As Exception
            ' The message is shown here and the exception is rethrown, so the caller does not go
            ' on to close the form.
            MessageBox.Show("The list could not be saved: " & ex.Message)
            Throw
        End Try
    End Sub

    Private Sub frmDefaultATC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Labels are translated only when the language file was read.
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            ShowData()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub ShowData()
        Dim s As String = String.Empty
        Dim ctxt As DataGridViewTextBoxColumn = Nothing

        Try
            Cursor = Cursors.WaitCursor

            ' Columns and rows are cleared first so a repeated call does not stack a second set.
            If grd0.Columns.Count > 0 Then grd0.Columns.Clear()
            If grd0.Rows.Count > 0 Then grd0.Rows.Clear()
            LoadGridNames()
            For i As Short = 0 To UBound(arrGrdCol)
                ctxt = New DataGridViewTextBoxColumn()
                With ctxt
                    ' Header text comes from the language profile under the form name and key
                    ' grd_colN; an empty value falls back to the built-in column name.
                    s = profile.ReadProfileString(Me.Name, "grd_col" & i, globalVarsGL.g_sGLFrmLngFile)
                    If s = "" Then s = arrGrdCol(i).ColumnName
                    .Name = arrGrdCol(i).ColumnDatafield
                    .HeaderText = s
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(i).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment
                    .Width = arrGrdCol(i).ColumnWidth
                End With
                grd0.Columns.Add(ctxt)
            Next

            ' Rows can only be added once the four columns exist, since ShowRecord adds four-value
            ' rows.
            ShowRecord()
        Catch ex As Exception

        Finally
            ' The wait cursor is cleared even when building the grid fails.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ShowRecord()
        Dim rst As New DataView, SQLString As String, I As Integer
        Dim iRow As Short, Data As New SortedList, ioCreateDefaultField As CreateutField, aRowFields() As String

        Try
            SQLString = "SELECT "
            SQLString = SQLString & "[" & m_sTable & "].[ATC], "
            SQLString = SQLString & "[" & m_sTable & "].[ATCNature], "
            SQLString = SQLString & "[" & m_sTable & "].[ATCTaxRate], "
            SQLString = SQLString & "[" & m_sTable & "].[ATCTaxBase] "
            SQLString = SQLString & "FROM [" & m_sTable & "] "
            SQLString = SQLString & "ORDER BY [" & m_sTable & "].[ATC] "

            rst = BLLDF.ExecuteDataTable(1, SQLString).DefaultView
            If rst.Count > 0 Then
                For I = 0 To rst.Count - 1
                    ioCreateDefaultField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    With rst.Item(I)
                        ' Data is keyed by grid column index, so tax base goes to key 3 and tax
                        ' rate to key 2 despite the order of the Add calls. It is cleared after
                        ' each row because SortedList.Add throws on a duplicate key.
                        Data.Add(0, Format$(.Item("ATC").ToString, "{0}"))
                        Data.Add(1, Format$(.Item("ATCnature").ToString, "{0}"))
                        Data.Add(3, Format$(.Item("ATCTaxBase").ToString, "Standard"))
                        Data.Add(2, Format$(.Item("ATCTaxRate").ToString, "Standard"))
                        aRowFields = New String(3) {}
                        aRowFields(0) = Data.Item(0).ToString
                        aRowFields(1) = Data.Item(1).ToString
                        aRowFields(2) = Data.Item(2).ToString
                        aRowFields(3) = Data.Item(3).ToString

                        ' Rows arrive sorted by ATC because of the ORDER BY.
                        iRow = grd0.Rows.Add(aRowFields)
                        Data.Clear()
                    End With
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadGridNames()
        Dim I As Integer
        Try
            ' arrGrdCol is rebuilt from nothing and grown one slot at a time, giving four entries
            ' whose order fixes the grid column indexes 0 to 3 used by the rest of the form.
            Erase arrGrdCol
            I = 0
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "ATC"
            arrGrdCol(I).ColumnDatafield = "ATC"
            arrGrdCol(I).ColumnWidth = 80
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Nature"
            arrGrdCol(I).ColumnDatafield = "ATCnature"
            arrGrdCol(I).ColumnWidth = 150
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Tax Rate"
            arrGrdCol(I).ColumnDatafield = "ATCTaxRate"
            arrGrdCol(I).ColumnWidth = 80
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft
            I += 1
            ReDim Preserve arrGrdCol(I)
            arrGrdCol(I).ColumnName = "Tax Base"
            arrGrdCol(I).ColumnDatafield = "TaxBase"
            arrGrdCol(I).ColumnWidth = 80
            arrGrdCol(I).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lkp0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click
        Dim sATCCode As String = String.Empty, sATCNature As String = String.Empty, sQuery As String = String.Empty
        Dim rst As New DataView, iRowIndx As Integer
        Dim sBeginBalBalDate As String = String.Empty, sEndBalBalDate As String = String.Empty
        Dim dDebitAmount As Double, dCreditAmount As Double, dSumDebit As Double, dSumCredit As Double, i As Integer
        Dim dBeginBalAsOf As Date, dEndBalAsOf As Date, sATCBankCoaCode As String = String.Empty
        Dim sBkgTable As String = String.Empty
        Dim bEnabled As Boolean = True

        Try
            ' The lookup leaves sSelectedCode empty when nothing is chosen, and then no row is
            ' added.
            frmLookUpATC.m_sTable = "MLGATC"
            frmLookUpATC.ShowData()
            frmLookUpATC.ShowDialog()
            sATCCode = frmLookUpATC.sSelectedCode
            frmLookUpATC.Dispose()

            If sATCCode.Length > 0 Then

                ' A code already in column 0 sets bEnabled to False and is not added a second
                ' time.
                If grd0.RowCount > 0 Then
                    For i = 0 To grd0.Rows.Count - 1
                        If sATCCode = Trim(grd0.Item(0, i).Value) Then
                            bEnabled = False
                            Exit For
                        Else : bEnabled = True
                        End If
                    Next
                End If

                If bEnabled Then
                    iRowIndx = grd0.Rows.Add()
                    grd0.Item(0, iRowIndx).Value = sATCCode
                    ' RetMLGATC returns the nature, the rate and the account code for the picked
                    ' code, using indexes 2, 3 and 4.
                    grd0.Item(1, iRowIndx).Value = RetMLGATC(sATCCode, 2)
                    grd0.Item(2, iRowIndx).Value = RetMLGATC(sATCCode, 3)
                    sATCBankCoaCode = RetMLGATC(sATCCode, 4)

                    ' The range starts on day 1 of dDateFilter's month; in a 30-day month it runs
                    ' from day 1 to day 30.
                    dBeginBalAsOf = DateSerial(dDateFilter.Year, dDateFilter.Month, CInt("01"))
                    ' End of the range is the last day of dDateFilter's month.
                    dEndBalAsOf = DateSerial(dDateFilter.Year, dDateFilter.Month, DateTime.DaysInMonth(dDateFilter.Year, dDateFilter.Month))

                    If g_nDatabaseType = eDatabaseType.SQLServer Then
                        sBeginBalBalDate = Format$(DateTime.Parse(dBeginBalAsOf), globalvars.g_sDateFormat)
                        sEndBalBalDate = Format$(DateTime.Parse(dEndBalAsOf), globalvars.g_sDateFormat)
                    Else
                        ' The escaped slashes keep a literal "/" in the output whatever the
                        ' culture's date separator is.
                        sBeginBalBalDate = Format$(DateTime.Parse(dBeginBalAsOf), "MM\/dd\/yyyy")
                        sEndBalBalDate = Format$(DateTime.Parse(dEndBalAsOf), "MM\/dd\/yyyy")
                    End If
                    ' When the type equals 1, the dbo view and CONVERT(DATETIME) syntax are used;
                    ' any other type uses the named query and #-delimited dates.
                    If g_nDatabaseType = 1 Then
                        sBkgTable = "dbo.vw_GL_MLG005wT"
                    Else
                        sBkgTable = "QMLG005wT"
                    End If
                    sQuery = "SELECT " & sBkgTable & ".* FROM " & sBkgTable & " "
                    ' Apostrophes in the account code are doubled so they stay inside the quoted
                    ' literal.
                    sQuery = sQuery & "WHERE (" & sBkgTable & ".Bkgacctnum = '" & Replace(sATCBankCoaCode, "'", "''") & "' ) "
                    If g_nDatabaseType = 1 Then
                        ' The date strings built above are parsed and formatted again with the
                        ' configured date format.
                        sQuery = sQuery & "AND ((([" & sBkgTable & "].[BkgEntryDate]>=CONVERT(DATETIME,'" & Format$(DateTime.Parse(sBeginBalBalDate), globalvars.g_sDateFormat) & "'))) "
                        sQuery = sQuery & "AND (([" & sBkgTable & "].[BkgEntryDate]<=CONVERT(DATETIME,'" & Format$(DateTime.Parse(sEndBalBalDate), globalvars.g_sDateFormat) & "')))) "
                    Else
                        sQuery = sQuery & "AND ((([" & sBkgTable & "].[BkgEntryDate]>=#" & sBeginBalBalDate & "#)) "
                        sQuery = sQuery & "AND (([" & sBkgTable & "].[BkgEntryDate]<=#" & sEndBalBalDate & "#))) "
                    End If
                    sQuery = sQuery & " ORDER BY " & sBkgTable & ".BkgEntryDate "

                    rst = BLLDF.ExecuteDataTable(1, sQuery).DefaultView

                    dSumDebit = 0 : dSumCredit = 0
                    If rst.Count > 0 Then

                        For i = 0 To rst.Count - 1
                            With rst.Item(i)
                                ' A null debit or credit counts as zero, so incomplete entries do
                                ' not break the totals.
                                If IsDBNull(.Item("BkgAmountDebit")) Then
                                    dDebitAmount = 0
                                Else : dDebitAmount = CDbl(Format$(.Item("BkgAmountDebit"), "Standard"))
                                End If
                                dSumDebit += dDebitAmount

                                If IsDBNull(.Item("BkgAmountCredit")) Then
                                    dCreditAmount = 0
                                Else : dCreditAmount = CDbl(Format$(.Item("BkgAmountCredit"), "Standard"))
                                End If
                                dSumCredit += dCreditAmount
                            End With
                        Next
                    End If
                    ' The tax base is total debits minus total credits. Debits of 1,500.00 and
                    ' 200.00 against a credit of 300.00 give 1,400; with no matching entries it is
                    ' 0.
                    grd0.Item(3, iRowIndx).Value = CDbl(CDbl(dSumDebit - dSumCredit))
                    ' Save is enabled because the grid now differs from the stored table.
                    Me.cmd1.Enabled = True
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
