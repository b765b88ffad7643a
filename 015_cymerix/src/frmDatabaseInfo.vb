' Shows where two catalogs (g_sCompanyCatalog and g_sInntactCatalog) are stored, and lists each
' table with its record count in two grids. On load the form's labels are set, then ShowData fills
' four info labels. It builds a two-column layout through LoadGridNames in arrGrdCol and adds
' those columns to both grids. It then calls ShowTables once per data connection, and ShowTables
' takes table names from a ctGL object and runs queries through BLLDF. The columns must exist
' before ShowTables adds rows, because rows are filled by cell index 0 and 1.
Imports inntact.DesignComponents
Imports CCCOClass
Imports melraNo.innGlobal

Public Class frmDatabaseInfo

    ''' <summary>
    ''' Closes the form when cmd0 is clicked; any error while closing is ignored.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click

        Try

            Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Show Language dependent labels
            modSFunctions.ShowLabels(Me)

            ' ShowData swallows its own errors, so a failed query leaves the grids partly filled
            ' instead of stopping the load.
            ShowData()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds arrGrdCol with two entries. Index 0 is the table name, 200 wide and left aligned,
    ''' and index 1 is the record count, 100 wide and right aligned. This order matches the cell
    ''' indexes ShowTables writes.
    ''' </summary>
    Private Sub LoadGridNames()

        Try

            Dim intCount As Int32 = 0


            ' Clearing first makes the ReDim Preserve below start from an empty array, so entries
            ' from an earlier layout are not kept.
            arrGrdCol = Nothing

            intCount = 0
            ReDim Preserve arrGrdCol(intCount)

            arrGrdCol(intCount).ColumnName = "Table Name"
            arrGrdCol(intCount).ColumnDatafield = "Table Name"
            arrGrdCol(intCount).ColumnWidth = 200
            arrGrdCol(intCount).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            intCount = intCount + 1
            ReDim Preserve arrGrdCol(intCount)

            arrGrdCol(intCount).ColumnName = "Records"
            arrGrdCol(intCount).ColumnDatafield = "Records"
            arrGrdCol(intCount).ColumnWidth = 100
            arrGrdCol(intCount).ColumnAlignment = DataGridViewContentAlignment.MiddleRight


        Catch ex As Exception

        End Try

    End Sub

    Private Sub ShowData()

        Dim oDBMgr As Object
        Dim nCountGrdCol As Integer
        Dim nColCount As Short
        Dim sHeaderText As String = ""
        Dim i As Integer

        Try

            ' Type 0 holds each catalog as a file path, which is split into file name and folder;
            ' any other type shows the catalog name, with the server in place of the folder.
            If g_nDatabaseType = 0 Then
                Me.info0.Text = F.GetFilename(globalvars.g_sCompanyCatalog)
                Me.info1.Text = F.GetPath(globalvars.g_sCompanyCatalog)
                Me.info2.Text = F.GetFilename(globalvars.g_sInntactCatalog)
                Me.info3.Text = F.GetPath(globalvars.g_sInntactCatalog)
            Else
                Me.info0.Text = globalvars.g_sCompanyCatalog
                Me.info1.Text = globalvars.g_sServer
                Me.info2.Text = globalvars.g_sInntactCatalog
                Me.info3.Text = globalvars.g_sServer
            End If

            LoadGridNames()

            ' Both grids are left unbound so that ShowTables can call Rows.Add, which a bound
            ' DataGridView rejects.
            grd0.DataSource = Nothing
            grd1.DataSource = Nothing
            ' Determine the number of columns in the grid
            nCountGrdCol = UBound(arrGrdCol) + 1
            ' With the two entries from LoadGridNames, UBound is 1. So nCountGrdCol is 2, the loop
            ' runs for i = 0 and 1, and both values pass the i <= nColCount test.
            nColCount = UBound(arrGrdCol)

            ' Check the counter so the column loops are not processed if the
            ' array is not created (ala ibja1s1.frm!col array is destroyed at exit!)
            If nCountGrdCol = 0 Then nCountGrdCol = 0 ' DO NOT SUBTRACT 1 (REV 9.4.0.0)
            For i = 0 To nCountGrdCol - 1

                If i <= nColCount Then

                    ' Headings
                    grd0.Columns.Add(arrGrdCol(i).ColumnName, arrGrdCol(i).ColumnName)
                    grd0.Columns.Item(i).Width = arrGrdCol(i).ColumnWidth ' Rev. 1.1.5.0
                    ' Reads the header from section Me.Name with a key such as "grd0_col1" in the
                    ' form language file; a blank result falls back to the column name.
                    sHeaderText = profile.ReadProfileString(Me.Name, "grd0_col" &
                        CStr(i), globalvars.g_sFrmLngFile)
                    If sHeaderText = "" Then sHeaderText = arrGrdCol(i).ColumnName
                    grd0.Columns.Item(i).HeaderText = sHeaderText
                    grd0.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd0.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment

                    ' Headings
                    grd1.Columns.Add(arrGrdCol(i).ColumnName, arrGrdCol(i).ColumnName)
                    grd1.Columns.Item(i).Width = arrGrdCol(i).ColumnWidth ' Rev. 1.1.5.0
                    sHeaderText = profile.ReadProfileString(Me.Name, "grd1_col" &
                        CStr(i), globalvars.g_sFrmLngFile)
                    If sHeaderText = "" Then sHeaderText = arrGrdCol(i).ColumnName
                    grd1.Columns.Item(i).HeaderText = sHeaderText
                    grd1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    grd1.Columns(i).DefaultCellStyle.Alignment = arrGrdCol(i).ColumnAlignment

                Else
                    grd0.Columns(i).Visible = False
                    grd1.Columns(i).Visible = False
                End If

            Next i

            If True Then
                ' Initialize datasource management object
                oDBMgr = New bradeZo.ctGL(g_nDatabaseType, BLLDF)
                ' grd0 is filled first, from connection 1, and then grd1, from connection 0.
                ShowTables(False, globalVarsGL.NUM_TABLES_ML, oDBMgr)
                ShowTables(True, globalVarsGL.NUM_TABLES_ML, oDBMgr)
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Adds one row per named table to grd0 or grd1, with the table name and its row count. Names
    ''' are fetched by a 1-based index, so nCount 0 asks for table 1.
    ''' </summary>
    Private Sub ShowTables(ByVal bMain As Boolean, ByVal nTables As Int16, ByVal ct As Object)

        Dim dv As DataView
        Dim nCount As Int16
        Dim iCount As Integer
        Dim sSQL As String
        Dim sTableName As String
        Dim sFieldName As String
        Dim nRow As Integer

        ' An exception for one table is reported, and the loop goes on to the next table.
        Try

            ' Load table names
            For nCount = 0 To nTables - 1
                Try

                If bMain Then
                    ' True reads table list 0 and queries connection 0 but fills grd1, the lower
                    ' Cymerix grid. False reads list 1 and queries connection 1 but fills grd0,
                    ' the company grid.
                    sTableName = ct.GetTableNames(0, nCount + 1)
                Else
                    sTableName = ct.GetTableNames(1, nCount + 1)
                End If

                If Trim(sTableName) = "" Then ' Table was discontinued
                Else 'Table was not discontinued

                    ' TOP 1 returns at most one row, which is enough to learn the table's first
                    ' column name.
                    sSQL = "SELECT TOP 1 * "
                    sSQL = sSQL & "FROM [" & sTableName & "] "
                    ' Populate Data set
                    If bMain Then
                        dv = BLLDF.ExecuteDataTable(0,
                         sSQL).DefaultView
                    Else
                        dv = BLLDF.ExecuteDataTable(1,
                         sSQL).DefaultView
                    End If
                    sFieldName = dv.Table.Columns(0).ColumnName

                    ' Only that one column is read. The row count is the number of rows returned,
                    ' so a table of 250 rows shows 250.
                    sSQL = "SELECT [" & sTableName & "].[" & sFieldName & "] "
                    sSQL = sSQL & "FROM [" & sTableName & "] "

                    ' Populate Data set
                    If bMain Then
                        dv = BLLDF.ExecuteDataTable(0,
                         sSQL).DefaultView
                    Else
                        dv = BLLDF.ExecuteDataTable(1,
                         sSQL).DefaultView
                    End If
                    iCount = 0
                    iCount = dv.Count

                    If bMain Then
                        ' Rows.Add returns the new row's index, which is used to fill cell 0 with
                        ' the name and cell 1 with the count.
                        nRow = grd1.Rows.Add()
                        grd1.Rows(nRow).Cells(0).Value = sTableName
                        grd1.Rows(nRow).Cells(1).Value = iCount
                    Else
                        nRow = grd0.Rows.Add()
                        grd0.Rows(nRow).Cells(0).Value = sTableName
                        grd0.Rows(nRow).Cells(1).Value = iCount
                    End If

                End If

                Catch exTable As Exception
                    MsgBox(sTableName & ": " & exTable.Message, MsgBoxStyle.Exclamation)
                End Try

            Next nCount

        Catch ex As Exception

        End Try

    End Sub

End Class
