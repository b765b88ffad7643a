' Handles the form's four command buttons and picks an action from an index derived from the
' clicked control's name. Index 0 hides the form. Index 1 rebuilds the report temp table and
' reloads grd1 and grdKTCO, but only when bOptionChange or bDateChange is set, and then clears
' both flags. Indexes 2 and 3 validate the date and print one or two copies. Depending on a stored
' setting and on nRecordCount and nRecordEndCount, the print is a single ShowStatementMatrix call
' or a series of ten-record pages, with the company's temp tables deleted and recreated between
' pages.
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    Private Sub cmd_Click(sender As Object, e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click

        ' The sender is typed as Object, so reading name relies on late binding at run time. An
        ' index outside 0 to 3 matches no Case and does nothing.
        Dim nButtonIndex As Short = F.GVal(sender.name)
        Dim nNumOfCopy As Short
        Dim ctrFrom, ctrTo As Integer

        ' ctrFrom is the page number passed to the paged loads and to ShowStatementMatrix.
        ctrFrom = 1


        Try
            Me.Cursor = Cursors.WaitCursor

            Select Case nButtonIndex
                'CANCEL button
                Case 0
                    Me.Hide()

                Case 1

                    ' bChangedPace is cleared on every refresh, whether or not a reload follows.
                    bChangedPace = False

                    ' An option change takes precedence, so only one of the two identical rebuild
                    ' branches runs even when both flags are set.
                    If bOptionChange = True Then
                        CreateReportTempTable()

                        ' Failures while clearing a grid are swallowed so the reload still runs.
                        ' The grdKTCO row clear is not wrapped, so an error there goes to the
                        ' outer handler and skips the rest.
                        If grd1.Columns.Count > 0 Then
                            Try
                                grd1.Columns.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grd1.Rows.Count > 0 Then
                            Try
                                grd1.Rows.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grdKTCO.Columns.Count > 0 Then
                            Try
                                grdKTCO.Columns.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grdKTCO.Rows.Count > 0 Then
                            grdKTCO.Rows.Clear()
                        End If

                        ' opt0 chooses the loader. The PreCC calls pass 0 and 10, the same bounds
                        ' as the first ten-record page used when printing.
                        If opt0.Checked = True Then
                            LoadGridTable(1, 4)
                            LoadGridTable(0, 3)
                        Else
                            LoadGridTablePreCC(1, 3, 0, 10)
                            LoadGridTablePreCC(0, 3, 0, 10)
                        End If

                    ElseIf bDateChange = True Then
                        CreateReportTempTable()

                        If grd1.Columns.Count > 0 Then
                            Try
                                grd1.Columns.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grd1.Rows.Count > 0 Then
                            Try
                                grd1.Rows.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grdKTCO.Columns.Count > 0 Then
                            Try
                                grdKTCO.Columns.Clear()
                            Catch ex As Exception

                            End Try
                        End If

                        If grdKTCO.Rows.Count > 0 Then
                            grdKTCO.Rows.Clear()
                        End If

                        If opt0.Checked = True Then
                            LoadGridTable(1, 4)
                            LoadGridTable(0, 3)
                        Else
                            LoadGridTablePreCC(1, 3, 0, 10)
                            LoadGridTablePreCC(0, 3, 0, 10)
                        End If
                    End If

                    ' Both flags are cleared even when neither was set, so pressing refresh again
                    ' without a new change reloads nothing.
                    bOptionChange = False
                    bDateChange = False

                Case 2, 3

                    ' If the date does not validate, nothing is printed and this handler shows no
                    ' message.
                    If ValidateDate() = True Then

                        Select Case nButtonIndex
                            Case 2
                                nNumOfCopy = 1
                            Case 3
                                nNumOfCopy = 2

                        End Select
                        Dim strVal As String = String.Empty
                        ' The setting is read with a default of "0". A non-numeric value makes
                        ' CDbl throw, which ends in the outer error message. A value of zero
                        ' always prints in one call without paging.
                        strVal = g_DataFunctionsDB.GetCTF("CSMPAG", "0")

                        If CDbl(strVal) = 0 Then
                            ShowStatementMatrix(nNumOfCopy, dCOGrandTotal)
                        Else
                            ' When all records fit in the current block, one call prints
                            ' everything. For example, nRecordCount 8 against an end of 10 takes
                            ' this path.
                            If nRecordCount <= nRecordEndCount Then
                                ShowStatementMatrix(nNumOfCopy, dCOGrandTotal)
                            Else
                                ' The temp table key is the company number with "7" appended, so
                                ' company 12 gives "127". The table is emptied and rebuilt before
                                ' the first page is loaded.
                                g_DataFunctionsDB.DeleteTempTables((globalvars.g_lCompanyNr.ToString & "7"))

                                CreateReportTempTable()

                                ' The first page covers records 0 to 10.
                                nRecordEndCount = 10

                                ctrTo = 0
                                If nRecordEndCount > 10 Then
                                    nRecordEndCount = 10
                                Else
                                    nRecordEndCount = nRecordEndCount
                                End If

                                ctrFrom = 1
                                ' Each pass prints one block of ten columns. ctrTo is the block's
                                ' start and nRecordEndCount its end, and ctrFrom counts the page.
                                ' For example, with 30 records the passes use 0-10, 10-20 and
                                ' 20-30 as pages 1 to 3. nRecordCount is the last record's index
                                ' (29), so the loop stops when the start reaches 30.
                                Do While ctrTo <= nRecordCount

                                    If opt0.Checked = True Then
                                        LoadGridTable_2(1, 4, ctrTo, nRecordEndCount, ctrFrom)
                                        LoadGridTable_2(0, 3, ctrTo, nRecordEndCount, ctrFrom)
                                    Else
                                        LoadGridTablePreCC_2(1, 3, ctrTo, nRecordEndCount, ctrFrom)
                                        LoadGridTablePreCC_2(0, 3, ctrTo, nRecordEndCount, ctrFrom)
                                    End If

                                    ' The two skipped optional arguments keep their defaults, and
                                    ' ctrFrom is passed as the page number.
                                    ShowStatementMatrix(nNumOfCopy, dCOGrandTotal, , , ctrFrom)
                                    ctrTo = nRecordEndCount
                                    nRecordEndCount = nRecordEndCount + 10

                                    ' The temp tables are rebuilt after each page so the next
                                    ' block does not carry rows from the previous one.
                                    g_DataFunctionsDB.DeleteTempTables((globalvars.g_lCompanyNr.ToString & "7"))

                                    CreateReportTempTable()

                                    ctrFrom = ctrFrom + 1
                                Loop
                                ' Resetting the end to 10 makes a later print start again from the
                                ' first block.
                                nRecordEndCount = 10

                            End If
                        End If

                    End If
            End Select


        Catch ex As Exception
            ' The exception text is shown under the form's title.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Any exception above is shown to the user, and the wait cursor is always restored here.
            Me.Cursor = Cursors.Default
        End Try

    End Sub



End Class
