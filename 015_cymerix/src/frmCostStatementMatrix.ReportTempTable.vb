' Handles the option, checkbox and grid-layout events of the cost statement matrix form, and
' builds the work tables its report fills. The two option buttons and the checkbox only raise the
' bOptionChange flag, and the first option also decides whether chk0 can be used.
' CreateReportTempTable stores the five table names in the form fields sDBMatrixSub,
' sDBMatrixErtrag, sDBMatrixCalc, sDBMatrixAmount and sDBMatrix, then writes its seed rows through
' those fields. Column resizes on grd0 and grdKTCO are copied onto grdKSTCC and grd1 so the grids
' stay lined up, and grd0's widths are saved to the profile.
Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged
        Try
            ' One handler serves both option buttons, so the value F.GVal returns for the sender's
            ' name picks the case. Any other value leaves chk0 as it is, but the flag below is
            ' still set.
            Select Case CShort(F.GVal(sender.name))
                Case 0
                    chk0.Enabled = True
                Case 1
                    chk0.Enabled = False
            End Select


            ' Every option change sets the flag, even one whose case matched nothing. Errors are
            ' swallowed so that a UI event never fails.
            bOptionChange = True

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the five work tables for the matrix and seeds them with the row keyed "30". Any
    ''' exception ends the work and is passed on to the caller, which can leave some tables created and others not.
    ''' </summary>
    Private Sub CreateReportTempTable()
        Dim sSql As String
        Dim clsField As CreateutField
        Dim sCode As String
        Dim pAmount As Double
        Dim clsField1 As CreateutField
        Dim sKey As String
        Dim sDesc1 As String
        Try
            ' Create Matrix for Excell
            If g_nDatabaseType = 1 Then
                sDBMatrixSub = "##MLGMatrixSub"
                ' Appends "A" until a free name is found, so a second run made while
                ' "##MLGMatrixSub" exists gets "##MLGMatrixSubA", and a third gets
                ' "##MLGMatrixSubAA". The other four tables use the same loop.
                Do While BLLDF.TableExists(1, sDBMatrixSub)
                    sDBMatrixSub = sDBMatrixSub & "A"
                Loop
                sSql = "DROP TABLE dbo.[" & sDBMatrixSub & "]"
                BLLDF.ExecuteSQL(1, sSql)
                'Now recreating the table.
                sSql = "CREATE TABLE dbo.[" & sDBMatrixSub & "] (MatrixCode nvarchar(10), MatrixDesc nvarchar(100), MatrixAmount FLOAT);"
                BLLDF.ExecuteSQL(1, sSql)
                sDBMatrixErtrag = "##MLGMatrixErtrag"
                Do While BLLDF.TableExists(1, sDBMatrixErtrag)
                    sDBMatrixErtrag = sDBMatrixErtrag & "A"
                Loop
                sSql = "DROP TABLE dbo.[" & sDBMatrixErtrag & "]"
                BLLDF.ExecuteSQL(1, sSql)
                'Now recreating the table.
                sSql = "CREATE TABLE dbo.[" & sDBMatrixErtrag & "] (ErtragCode nvarchar(10), ErtragDesc nvarchar(50), ErtragCO1 nvarchar(50), " & _
                       " ErtragCO2 nvarchar(50), " & _
                       " ErtragCO3 nvarchar(50), " & _
                       " ErtragCO4 nvarchar(50), " & _
                       "ErtragCO5 nvarchar(50), " & _
                       "ErtragCO6 nvarchar(50), " & _
                       "ErtragCO7 nvarchar(50), " & _
                       "ErtragCO8 nvarchar(50), " & _
                       "ErtragCO9 nvarchar(50), " & _
                       "ErtragCO10 nvarchar(50), " & _
                       "ErtragCO11 nvarchar(50), " & _
                       "ErtragCO12 nvarchar(50));"
                BLLDF.ExecuteSQL(1, sSql)
                sDBMatrixCalc = "##MLGMatrixCalc"
                Do While BLLDF.TableExists(1, sDBMatrixCalc)
                    sDBMatrixCalc = sDBMatrixCalc & "A"
                Loop
                sSql = "DROP TABLE dbo.[" & sDBMatrixCalc & "]"
                BLLDF.ExecuteSQL(1, sSql)
                'Now recreating the table.
                sSql = "CREATE TABLE dbo.[" & sDBMatrixCalc & "] (CCShares nvarchar(10), CalcValue1 nvarchar(50), " & _
                       " CalcValue2 nvarchar(50), " & _
                       " CalcValue3 nvarchar(50), " & _
                       " CalcValue4 nvarchar(50), " & _
                       "CalcValue5 nvarchar(50), " & _
                       "CalcValue6 nvarchar(50), " & _
                       "CalcValue7 nvarchar(50), " & _
                       "CalcValue8 nvarchar(50), " & _
                       "CalcValue9 nvarchar(50), " & _
                       "CalcValue10 nvarchar(50), " & _
                       "CalcValue11 nvarchar(50), " & _
                       "CalcValue12 nvarchar(50));"
                BLLDF.ExecuteSQL(1, sSql)

                sDBMatrixAmount = "##MLGMatrixCO"
                Do While BLLDF.TableExists(1, sDBMatrixAmount)
                    sDBMatrixAmount = sDBMatrixAmount & "A"
                Loop
                sSql = "DROP TABLE dbo.[" & sDBMatrixAmount & "]"
                BLLDF.ExecuteSQL(1, sSql)
                'Now recreating the table.
                sSql = "CREATE TABLE dbo.[" & sDBMatrixAmount & "] (COCode nvarchar(10), CODesc nvarchar(50),AmountPerCO FLOAT);"
                BLLDF.ExecuteSQL(1, sSql)
                sDBMatrix = "##MLGMatrix"
                Do While BLLDF.TableExists(1, sDBMatrix)
                    sDBMatrix = sDBMatrix & "A"
                Loop
                sSql = "DROP TABLE dbo.[" & sDBMatrix & "]"
                BLLDF.ExecuteSQL(1, sSql)
                'Now recreating the table.
                sSql = "CREATE TABLE dbo.[" & sDBMatrix & "] (CCCode nvarchar(10), PercentAmount1 nvarchar(50), " & _
                       " PercentAmount2 nvarchar(50), " & _
                       " PercentAmount3 nvarchar(50), " & _
                       " PercentAmount4 nvarchar(50), " & _
                       "PercentAmount5 nvarchar(50), " & _
                       "PercentAmount6 nvarchar(50), " & _
                       "PercentAmount7 nvarchar(50), " & _
                       "PercentAmount8 nvarchar(50), " & _
                       "PercentAmount9 nvarchar(50), " & _
                       "PercentAmount10 nvarchar(50), " & _
                       "PercentAmount11 nvarchar(50), " & _
                       "PercentAmount12 nvarchar(50));"
                BLLDF.ExecuteSQL(1, sSql)
            Else
                ' The other database types get their table names back from CreateTemporaryTable,
                ' and later code uses only those returned names.
                sDBMatrixSub = CreateTemporaryTable("MLGMatrixSub", 7, "")
                sDBMatrixCalc = CreateTemporaryTable("MLGMatrixCalc", 7, "")
                sDBMatrixAmount = CreateTemporaryTable("MLGMatrixCO", 7, "")
                sDBMatrixErtrag = CreateTemporaryTable("MLGMatrixErtrag", 7, "")
                sDBMatrix = CreateTemporaryTable("MLGMatrix", 7, "")
            End If
            ' The income row keyed "30" is seeded only while opt0 is checked. With opt1,
            ' sDBMatrixErtrag stays empty, but sDBMatrix still gets its row below.
            If opt0.Checked = True Then
                dCOGrandTotal = GetTotalCOTotal(False)
                arrField = Nothing
                clsField1 = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ' Format returns text rounded to two decimals, and assigning it to a Double
                ' converts it back. In a culture where the formatted text parses back, 1234.567
                ' becomes 1234.57, and the description reads "Ertrag/Income (1234.57)".
                pAmount = Format(dCOGrandTotal, "Standard")
                sKey = "30"
                sDesc1 = "Ertrag/Income (" & pAmount & ")"
                clsField1.SetSQLFields("ErtragCode", sKey, 1)
                clsField1.SetSQLFields("ErtragDesc", sDesc1, 1)
                clsField1.SetSQLFields("ErtragCO1", "", 1)
                clsField1.SetSQLFields("ErtragCO2", "", 1)
                clsField1.SetSQLFields("ErtragCO3", "", 1)
                clsField1.SetSQLFields("ErtragCO4", "", 1)
                clsField1.SetSQLFields("ErtragCO5", "", 1)
                clsField1.SetSQLFields("ErtragCO6", "", 1)
                clsField1.SetSQLFields("ErtragCO7", "", 1)
                clsField1.SetSQLFields("ErtragCO8", "", 1)
                clsField1.SetSQLFields("ErtragCO9", "", 1)
                clsField1.SetSQLFields("ErtragCO10", "", 1)
                clsField1.SetSQLFields("ErtragCO11", "", 1)
                clsField1.SetSQLFields("ErtragCO12", "", 1)
                arrField = clsField1.GetSQLFields
                BLLDF.AddData(1, arrField, sDBMatrixErtrag)
            End If
            ' arrField is a shared form field, so it is cleared and rebuilt here to stop the
            ' income row's fields from leaking into the sDBMatrix insert.
            arrField = Nothing
            clsField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            sCode = "30"
            clsField.SetSQLFields("CCCode", sCode, 1)
            clsField.SetSQLFields("PercentAmount1", "", 1)
            clsField.SetSQLFields("PercentAmount2", "", 1)
            clsField.SetSQLFields("PercentAmount3", "", 1)
            clsField.SetSQLFields("PercentAmount4", "", 1)
            clsField.SetSQLFields("PercentAmount5", "", 1)
            clsField.SetSQLFields("PercentAmount6", "", 1)
            clsField.SetSQLFields("PercentAmount7", "", 1)
            clsField.SetSQLFields("PercentAmount8", "", 1)
            clsField.SetSQLFields("PercentAmount9", "", 1)
            clsField.SetSQLFields("PercentAmount10", "", 1)
            clsField.SetSQLFields("PercentAmount11", "", 1)
            clsField.SetSQLFields("PercentAmount12", "", 1)
            arrField = clsField.GetSQLFields
            BLLDF.AddData(1, arrField, sDBMatrix)
        Catch ex As Exception
            ' Rethrows the original exception with its stack trace, so the caller sees where the
            ' table work stopped.
            Throw
        End Try
    End Sub

    Private Sub grdKTCO_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdKTCO.ColumnHeaderMouseClick
        Try
            ' Copies grd1's horizontal offset so that a header click, which may scroll grdKTCO,
            ' does not leave the two grids out of line.
            grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdKTCO_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grdKTCO.ColumnWidthChanged
        Dim ColNo As Short
        Try
            ColNo = e.Column.Index
            ' Width is an Integer, so the string from ToString is converted straight back. If grd1
            ' has no column at this index, the error is swallowed and the width is not saved.
            grd1.Columns(ColNo).Width = grdKTCO.Columns(ColNo).Width.ToString
            grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
            ' Runs after both grids have the new width, so the stored sizes match what is shown.
            SaveColumnSizeWidth()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdKTCO_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles grdKTCO.Scroll
        Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub chk0_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk0.CheckedChanged
        Try
            ' A checkbox change counts as an option change, just like the option buttons.
            bOptionChange = True

        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd0_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd0.ColumnWidthChanged
        Dim LeftPosition As Double
        Dim nWidth As Double
        Dim TotalWidth As Double
        Try
            ' Setting widths below raises ColumnWidthChanged again, and this flag stops that
            ' recursion. An early exit here skips the reset at the end, so only the call that set
            ' the flag clears it.
            If globalvars.bLoading = True Then Exit Sub
            ' Holds grd0's full width at first, so the code below can share out whatever space the
            ' three columns leave free.
            LeftPosition = grd0.Width
            globalvars.bLoading = True
            nWidth = sender.columns(e.Column.Index).width
            grdKSTCC.Columns(e.Column.Index).Width = nWidth
            grd0.Columns(e.Column.Index).Width = nWidth
            Try

                ' After column 0 changes, columns 1 and 2 each take half of the free space in
                ' turn, and column 2 works from column 1's new width. Example: width 300, nWidth
                ' 100, columns 80 and 70. The free space is 50, so column 1 becomes 105. Then
                ' 300-(100+105+70)=25, so column 2 gets 70+12.5, which rounds to the Integer 82.
                If e.Column.Index = 0 Then
                    grdKSTCC.Columns(1).Width = grdKSTCC.Columns(1).Width + ((LeftPosition - (nWidth + grdKSTCC.Columns(1).Width + grdKSTCC.Columns(2).Width)) / 2)
                    grd0.Columns(1).Width = grd0.Columns(1).Width + ((LeftPosition - (nWidth + grd0.Columns(1).Width + grd0.Columns(2).Width)) / 2)
                    grdKSTCC.Columns(2).Width = grdKSTCC.Columns(2).Width + ((LeftPosition - (nWidth + grdKSTCC.Columns(1).Width + grdKSTCC.Columns(2).Width)) / 2)
                    grd0.Columns(2).Width = grd0.Columns(2).Width + ((LeftPosition - (nWidth + grd0.Columns(1).Width + grd0.Columns(2).Width)) / 2)
                ElseIf e.Column.Index = 1 Then
                    grdKSTCC.Columns(2).Width = LeftPosition - (nWidth + grdKSTCC.Columns(0).Width)
                    grd0.Columns(2).Width = LeftPosition - (nWidth + grd0.Columns(0).Width)
                Else
                End If
            Catch ex As Exception
            End Try


            TotalWidth = grd0.Columns(0).Width + grd0.Columns(1).Width + grd0.Columns(2).Width
            ' This turns LeftPosition into the unused space beside grd0's columns. In the example
            ' above it is 300-287=13.
            LeftPosition = LeftPosition - TotalWidth

            LeftPosition = LeftPosition - 1
            ' The unused space minus one (12 in the example) widens grd1 and grdKTCO from g_dgrd
            ' and shifts them left from 262 to 250, so the right-hand grids fill the gap.
            grd1.Width = g_dgrd + LeftPosition
            grdKTCO.Width = g_dgrd + LeftPosition
            grd1.Left = 262 - LeftPosition
            grdKTCO.Left = 262 - LeftPosition
            grdKTCO.HorizontalScrollingOffset = grd1.HorizontalScrollingOffset
            Try
                Try
                    nWidth = grd0.Columns(0).Width
                    ' The keys do not follow column order: "grd" holds column 0, "grd1" holds
                    ' column 2 and "grd2" holds column 1. Code that reads the profile back must
                    ' use the same mapping.
                    profile.SaveProfileString("GLMatrix", "grd", nWidth.ToString, "")

                    nWidth = grd0.Columns(2).Width
                    profile.SaveProfileString("GLMatrix", "grd1", nWidth.ToString, "")

                    nWidth = grd0.Columns(1).Width
                    profile.SaveProfileString("GLMatrix", "grd2", nWidth.ToString, "")
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try
        ' Reached after any error above is swallowed, so the guard is always cleared by the call
        ' that set it.
        globalvars.bLoading = False
    End Sub
End Class
