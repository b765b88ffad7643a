' Splits account turnover over the codes linked to each account in the CostSharing table for a
' chosen period, and shows the results in the matrix grids. GetTurnOver and GetTurnOverTOC resolve
' the period from the msk0 and msk1 boxes, falling back to the current or previous calendar year,
' and the calculation methods call them for every code they need. Double-clicking a grdKSTCC row
' opens the cost sharing dialog for that row's key. If bSavePercent is set afterwards, that row of
' grd1 is rewritten through GetCalculation or GetCalculationPreCC, depending on opt0. Those two
' methods and GetIncludePreCC read CostSharing rows by CodeNrLink. They share turnover either in
' proportion to the linked codes' own turnover or by a stored percentage, as the account's
' CalcMethod flag decides, while grd1 scrolling is mirrored onto grdKTCO and grdKSTCC.
Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums, over the Chart of Accounts rows with Category 3, Kind 4 and a non-zero PreCC, the part
    ''' of each account's turnover that falls to code sCode through its CostSharing links. When
    ''' CalcMethod is true the share is proportional to sCode's turnover among the eligible linked
    ''' codes; otherwise it is the stored percentage of the account's turnover. Returns 0 when no
    ''' account matches or when an error occurs outside the per-account pass.
    ''' </summary>
    Public Function GetIncludePreCC(ByVal sCode As String) As Double
        Dim dvCS As New DataView
        Dim dvCC As New DataView
        Dim bFlag As Boolean = False
        Dim nCSKey, nCCKey As Integer
        Dim shCategoryCCCO As Short = 3
        Dim dGrand As Double = 0
        Dim dTO, dTOExc, dCSPercent As Double
        Dim dTOPerCC, dCSPercentTotal, dTotalExc As Double
        Dim sCodeKT, sCodeCC, sSQL, sCalcMethod, sDescription, sTotal As String
        Dim shCO, shCC, shRow As Short

        Try
            shCategoryCCCO = 3

            ' Database type 1 gets the dbo-qualified query; the other branch spells out the same
            ' filter with every column qualified by the table name.
            If g_nDatabaseType = 1 Then
                sCalcMethod = "SELECT Nr, Code, Description, preCC, ReportDesc, CalcMethod FROM dbo.[Chart of Accounts] " & _
                  "Where (((Category) = " & shCategoryCCCO & ") AND ((Kind) = 4) And ((PreCC) <> 0)) ORDER BY Code"

            Else
                sCalcMethod = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description, [Chart of Accounts].preCC, [Chart of Accounts].ReportDesc, [Chart of Accounts].CalcMethod From [Chart of Accounts] " & _
                  "Where ((([Chart of Accounts].Category) = " & Format(shCategoryCCCO, "") & ") And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].PreCC) <>0)) ORDER BY [Chart of Accounts].Code;"

            End If

            dvCS = BLLDF.ExecuteDataTable(1, sCalcMethod).DefaultView

            If dvCS.Count > 0 Then
                For shCO = 0 To dvCS.Count - 1
                    ' sSQL here holds the account's Nr, not SQL text; it later becomes the
                    ' CodeNrLink key for the CostSharing query.
                    sSQL = Format((dvCS.Item(shCO)("Nr").ToString), "{0}")
                    sCodeKT = Format((dvCS.Item(shCO)("Code").ToString), "{0}")

                    ' CalcMethod picks the split rule for this account: true shares by turnover
                    ' ratio, false by stored percentage.
                    bFlag = dvCS.Item(shCO)("CalcMethod")

                    dTO = GetTurnOver(sCodeKT)
                    ' Passing the value through the "Standard" number format and back to Double
                    ' rounds the turnover to two decimals.
                    dTO = Format((dTO), "Standard")

                    ' Reset per account so that an account with no matching link adds 0 rather
                    ' than the previous account's share.
                    dTOPerCC = 0
                    Try

                        sCalcMethod = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & CInt(sSQL) & ") ORDER BY CodeNr;"
                        dvCC = BLLDF.ExecuteDataTable(1, sCalcMethod).DefaultView

                        If dvCC.Count <> 0 Then

                            ' Proportional mode needs its denominator first: the summed turnover
                            ' of every linked code that is not PreCC and whose ReturnCode(...,2)
                            ' value is not "4".
                            If bFlag Then
                                dTotalExc = 0
                                For shRow = 0 To dvCC.Count - 1
                                    nCSKey = Format((dvCC.Item(shRow)("CodeNr").ToString), "{0}")
                                    sCalcMethod = ReturnCode(nCSKey, 2)
                                    If sCalcMethod <> "4" Then
                                        If Not ReturnCodePreCC(nCSKey, 0) Then
                                            sTotal = ReturnCode(nCSKey, 0)
                                            dTotalExc = dTotalExc + GetTurnOver(sTotal)
                                        End If
                                    End If
                                Next
                            End If

                            ' Only a link whose code equals sCode sets dTOPerCC; if several links
                            ' match, each assignment overwrites the last, so the final one counts.
                            For shCC = 0 To dvCC.Count - 1
                                nCSKey = Format((dvCC.Item(shCC)("CodeNr").ToString), "{0}")
                                If Not ReturnCodePreCC(nCSKey, 0) Then
                                    sCodeCC = ReturnCode(nCSKey, 0)
                                    If sCodeCC = sCode Then

                                        sCalcMethod = ReturnCode(nCSKey, 2)
                                        If sCalcMethod <> "4" Then
                                            If bFlag Then
                                                nCCKey = CInt(sSQL)
                                                sTotal = ReturnCode(nCSKey, 0)
                                                dTOExc = GetTurnOver(sTotal)
                                                ' Example: account turnover 1000, sCode's turnover
                                                ' 300 and an eligible total of 400 give 75% and a
                                                ' share of 750; a zero on either side yields 0
                                                ' instead of a division by zero.
                                                If dTOExc <> 0 And dTotalExc <> 0 Then
                                                    dCSPercent = (dTOExc / dTotalExc) * 100
                                                    dTOPerCC = dTOExc / dTotalExc * dTO

                                                Else
                                                    dTOPerCC = 0
                                                    dCSPercent = 0
                                                End If
                                                dTOPerCC = Format((dTOPerCC), "Standard")
                                            Else
                                                sTotal = ReturnCode(nCSKey, 0)
                                                dTotalExc = GetTurnOver(sTotal)

                                                nCCKey = CInt(sSQL)

                                                ' In percentage mode ReturnCSPercent gives the
                                                ' stored percent for this link and account, so dTO
                                                ' 1000 at 20 yields 200.
                                                dCSPercent = ReturnCSPercent(nCSKey, nCCKey, 0)
                                                dCSPercentTotal = g_DataFunctions.GetValue(dCSPercent / 100, False)

                                                dTOPerCC = dTO * dCSPercentTotal

                                                dTOPerCC = Format((dTOPerCC), "Standard")

                                            End If

                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Catch ex As System.Exception
                    End Try
                    ' Added even when the inner query failed, because the inner Catch swallows the
                    ' error and leaves dTOPerCC as it stood.
                    dGrand = dGrand + dTOPerCC
                Next
            End If
            GetIncludePreCC = dGrand
        Catch ex As System.Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the turnover of code sCode for the period by evaluating, through
    ''' g_DataFunctions.GetValue, the query that CreateSQL1 or CreateSQL builds for the database
    ''' type. Yields 0 if anything throws, since the function value is then never assigned.
    ''' </summary>
    Public Function GetTurnOver(ByVal sCode As String) As Double
        Dim dTO As Double
        Dim sFrom, sTo As Date
        Dim dTurnOver As Double
        Dim dvCreateSQL As New DataView
        Dim dvCreateSQL1 As DataView
        Dim sCalcMethod As String = String.Empty
        Dim dvCC As DataView
        Dim sCode1 As String = String.Empty
        Dim i As Integer

        Try
            ' A missing or invalid start date falls back to the current calendar year's start when
            ' g_nActYearCurrent is set, else the previous year's; the end date below follows the
            ' same rule.
            If Not IsDate(Me.msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    sFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Else
                    sFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                End If
            Else
                sFrom = Me.msk0.Text
            End If

            If Not IsDate(Me.msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    sTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    sTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
            Else
                sTo = Me.msk1.Text
            End If

            If g_nDatabaseType = 1 Then
                dTO = g_DataFunctions.GetValue(CreateSQL1(sFrom, sTo, sCode, True), False)
            Else
                dTO = g_DataFunctions.GetValue(CreateSQL(sFrom, sTo, sCode, True), False)
            End If
            GetTurnOver = dTO

        Catch ex As System.Exception
        End Try

    End Function

    ''' <summary>
    ''' Resolves the period exactly as GetTurnOver does, but builds the query with frmPrintBox9GL's
    ''' CreateSQL1_9 or CreateSQL_9, passing both the account code sCodeKT and sCode.
    ''' </summary>
    Public Function GetTurnOverTOC(ByVal sCode As String, ByVal sCodeKT As String) As Double
        Dim dTO As Double
        Dim sFrom, sTo As Date
        Dim dTurnOver As Double

        Dim sCalcMethod As String
        Dim dvCreateSQL As New DataView
        Dim dvCreateSQL1 As DataView
        Dim sCode1 As String = String.Empty
        Dim dvCC As DataView

        Try
            If Not IsDate(Me.msk0.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    sFrom = Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat)
                Else
                    sFrom = Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat)
                End If
            Else
                sFrom = Me.msk0.Text
            End If

            If Not IsDate(Me.msk1.Text) Then
                If globalVarsGL.g_nActYearCurrent Then
                    sTo = Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat)
                Else
                    sTo = Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat)
                End If
            Else
                sTo = Me.msk1.Text
            End If


            If g_nDatabaseType = 1 Then
                dTO = g_DataFunctions.GetValue(frmPrintBox9GL.CreateSQL1_9(sFrom, sTo, sCodeKT, True, sCode, "", False, 0), False)

            Else
                dTO = g_DataFunctions.GetValue(frmPrintBox9GL.CreateSQL_9(sFrom, sTo, sCodeKT, True, sCode, "", False, 0), False)

            End If
            GetTurnOverTOC = dTO

        Catch ex As System.Exception
        End Try
    End Function

    ''' <summary>
    ''' Both lookup buttons share this handler; the value F.GVal gives for the sender's name picks
    ''' the box, where 0 fills msk0, 1 fills msk1 and any other value does nothing.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click
        Try

            Select Case F.GVal(sender.name)

                Case 0
                    Call DateLookup(Me.msk0)

                Case 1
                    Call DateLookup(Me.msk1)

            End Select

        Catch ex As System.Exception
        End Try

    End Sub

    Private Sub grd1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd1.CellClick
        Try
            ' Stores the clicked column's name in the form-level sColumnName.
            sColumnName = Me.grd1.Columns(e.ColumnIndex).Name

        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub grd1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1.DoubleClick
    End Sub

    ''' <summary>
    ''' Opens frmCostSharingP modally and returns whatever its DateValue holds on close. Only a
    ''' positive dWhat is preloaded, so zero or negative input leaves the dialog's previous
    ''' DateValue in place.
    ''' </summary>
    Public Function GetPercentUp(ByVal dWhat As Double) As Double
        Dim dPercent As Double
        Try
            dPercent = 0
            If dWhat > 0 Then
                frmCostSharingP.DateValue = dWhat

            End If
            frmCostSharingP.ShowDialog()

            dPercent = frmCostSharingP.DateValue

            GetPercentUp = dPercent
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Takes the text up to and including the first "%", or the whole string if there is none,
    ''' trims it and converts it with F.GVal; for example " 12.5% rest" is cut to "12.5%" before
    ''' conversion.
    ''' </summary>
    Private Function GetPercent(ByVal sWhat As String) As Double
        Dim dPercent As Double
        Dim shPos As Short
        Dim sTemp, sTemp1 As String

        Try
            shPos = 1
            While True
                sTemp = F.Left(sWhat, shPos)
                sTemp1 = F.Right(sTemp, 1)
                If sTemp1 = "%" Then
                    Exit While
                End If
                shPos = shPos + 1
                ' Stopping at the full length means a string with no "%" leaves sTemp equal to the
                ' whole input.
                If shPos > F.Length(sWhat) Then
                    Exit While
                End If
            End While

            sTemp = Trim(sTemp)
            dPercent = F.GVal(sTemp)

            GetPercent = dPercent

        Catch ex As System.Exception
        End Try
    End Function

    Private Sub grd_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles grd1.Scroll
        ' Mirrors horizontal scrolling onto grdKTCO and, on any scroll, copies grd1's first
        ' visible row to grdKSTCC so their rows line up.
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then Me.grdKTCO.HorizontalScrollingOffset = e.NewValue
        Me.grdKSTCC.FirstDisplayedScrollingRowIndex = Me.grd1.FirstDisplayedScrollingRowIndex
    End Sub

    Private Sub grdKSTCC_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKSTCC.CellDoubleClick
        Dim sKey As String
        Dim shRow As Short
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sAccessCode As String = "7.80.03.006"

            '   -------------------------------- > Code for Exclussion
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessCode, -1, 0) Then

                ' SelectedCells(1) must exist, so at least two cells have to be selected; the key
                ' Nr is read from the hidden Nr column of its row.
                nNr = CInt(grdKSTCC.SelectedCells(1).OwningRow.Cells("Nr").Value.ToString)
                ' The grdKSTCC row index is reused as the grd1 row index that the recalculation
                ' rewrites.
                shRow = grdKSTCC.SelectedCells(1).RowIndex
                sCode = ReturnCode(nNr, 0)
                sDes = ReturnCode(nNr, 1)

                ' ReturnCode indexes 3, 4 and 2 supply the CalcMethod flag, the preCC flag and the
                ' category that configure the dialog.
                frmCostSharing.nForm = 1
                frmCostSharing.bCalcMethod = ReturnCode(nNr, 3)
                frmCostSharing.bpreCC = ReturnCode(nNr, 4)

                frmCostSharing.nCategoryCCCO = ReturnCode(nNr, 2)
                frmCostSharing.ShowDialog()
                ' Disposing after close means the next double-click works with a fresh dialog
                ' instance.
                frmCostSharing.Dispose()
                ' bSavePercent is read after the dialog closes. When it is set, opt0 chooses
                ' GetCalculation, which handles links whose ReturnCode(...,2) is "4"; otherwise
                ' GetCalculationPreCC handles the rest.
                If bSavePercent Then
                    If Me.opt0.Checked Then
                        Call GetCalculation(nNr, sCode, shRow)
                    Else
                        Call GetCalculationPreCC(nNr, sCode, shRow)
                    End If
                End If
            End If
            '   -------------------------------- > End of the Code for Exclussion
            Return
        Catch ex As System.Exception
        Finally
            ' Runs on the Return path and on errors alike, so the wait cursor is always reset.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites row shRow of grd1 for key sKey. It blanks the row, then fills the column named
    ''' after each eligible linked CodeNr with "share (percent%)", prefixing "*" when the share
    ''' follows turnover. A link is eligible when it is not PreCC and its ReturnCode(...,2) is not
    ''' "4"; for other links only cell 0 is blanked. Nothing changes when sKey has no CostSharing
    ''' rows.
    ''' </summary>
    Private Sub GetCalculationPreCC(ByVal sKey As String, ByVal sCode As String, ByVal shRow As Short)
        Dim bFlag As Boolean
        Dim dTO, dTOExc, dCSPercent As Double
        Dim dvCC As DataView
        Dim nCSKey, nCCKey, i As Integer
        Dim sCodeKT, sCodeCC, sSQL, sResult, sTotal As String
        Dim shCC As Short
        Dim dTOPerCC, dCSPercentTotal, dTotalExc As Double
        Dim sPercent As String = String.Empty
        Dim sResultAll As String = String.Empty
        Dim sPosition As String
        Dim sBouquet As String
        Dim nKS As Integer = 0

        Try
            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & CInt(sKey) & ") ORDER BY CodeNr;"
            dvCC = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvCC.Count <> 0 Then
                Try
                    For i = 0 To Me.grd1.Columns.Count - 1
                        ' sPercent is still empty here, so this clears every cell of the row
                        ' before new values go in; the inner Catch keeps a failing cell from
                        ' aborting the calculation.
                        grd1.Item(i, shRow).Value = sPercent
                    Next
                Catch ex As System.Exception
                End Try

                ' The flag is read from the form field nNr rather than sKey; the double-click
                ' handler sets nNr to the same key before calling.
                bFlag = ReturnCode(nNr, 3)

                dTO = GetTurnOver(sCode)

                ' Denominator for proportional mode: the summed turnover of every eligible linked
                ' code, e.g. links with turnover 300 and 100 give 400.
                If bFlag Then
                    dTotalExc = 0
                    For nKS = 0 To dvCC.Count - 1
                        nCSKey = Format((dvCC.Item(nKS)("CodeNr").ToString), "{0}")
                        sBouquet = ReturnCode(nCSKey, 2)
                        If sBouquet <> "4" Then
                            If Not ReturnCodePreCC(nCSKey, 0) Then
                                sTotal = ReturnCode(nCSKey, 0)
                                dTotalExc = dTotalExc + GetTurnOver(sTotal)
                            End If
                        End If
                    Next
                End If

                For shCC = 0 To dvCC.Count - 1

                    nCSKey = Format((dvCC.Item(shCC)("CodeNr").ToString), "{0}")

                    If Not ReturnCodePreCC(nCSKey, 0) Then
                        sBouquet = ReturnCode(nCSKey, 2)
                        If sBouquet <> "4" Then
                            If bFlag Then
                                nCCKey = CInt(sKey)
                                sCodeCC = ReturnCode(nCSKey, 0)
                                dTOExc = GetTurnOver(sCodeCC)
                                ' Continuing the example with dTO 1000, the 300 link gets 750 at
                                ' 75% and is shown as "*750 (75%)".
                                If dTOExc <> 0 And dTotalExc <> 0 Then
                                    dCSPercent = (dTOExc / dTotalExc) * 100
                                    dTOPerCC = dTOExc / dTotalExc * dTO
                                Else
                                    dTOPerCC = 0
                                    dCSPercent = 0
                                End If

                                dTOPerCC = Format((dTOPerCC), "Standard")
                                dCSPercent = Format((dCSPercent), "Standard")
                                sPercent = "*" + CStr(dTOPerCC) + " (" + CStr(dCSPercent) + "%)"

                                sPosition = nCSKey.ToString()
                                ' The grid column is addressed by name, so grd1 needs a column
                                ' named after the CodeNr; otherwise the write throws and the outer
                                ' Catch ends the rest of the row.
                                grd1.Item(sPosition, shRow).Value = sPercent

                                Me.grd1.Rows(shRow).Height = 21

                            Else
                                sCodeCC = ReturnCode(nCSKey, 0)
                                dTotalExc = GetTurnOver(sCodeCC)
                                nCCKey = CInt(sKey)

                                ' Fixed mode ignores turnover ratios: ReturnCSPercent gives the
                                ' stored percentage for this link and key, e.g. 20 turns dTO 1000
                                ' into "200 (20%)".
                                dCSPercent = ReturnCSPercent(nCSKey, nCCKey, 0)

                                dCSPercentTotal = g_DataFunctions.GetValue(dCSPercent / 100, False)

                                dTOPerCC = dTO * dCSPercentTotal

                                dTOPerCC = Format((dTOPerCC), "Standard")

                                sPercent = CStr(dTOPerCC) + " (" + CStr(dCSPercent) + "%)"
                                sPosition = nCSKey.ToString()
                                grd1.Item(sPosition, shRow).Value = sPercent

                                Me.grd1.Rows(shRow).Height = 21

                            End If
                        Else
                            Me.grd1.Rows(shRow).Cells(0).Value = ""
                            Me.grd1.Rows(shRow).Height = 21
                        End If
                    Else
                        Me.grd1.Rows(shRow).Cells(0).Value = ""
                        Me.grd1.Rows(shRow).Height = 21
                    End If

                Next

            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of GetCalculationPreCC for links whose ReturnCode(...,2) is "4". The row is
    ''' blanked, and only those links get their share of sCode's turnover written into their column.
    ''' In proportional mode the share is GetTotalCO of the link's code divided by the form field
    ''' dCOGrandTotal.
    ''' </summary>
    Private Sub GetCalculation(ByVal sKey As String, ByVal sCode As String, ByVal shRow As Short)
        Dim bFlag As Boolean
        Dim dTO, dTOExc, dCSPercent As Double
        Dim dvCC As DataView
        Dim nCSKey, nCCKey As Integer
        Dim sCodeKT, sCodeCC, sSQL, sResult, sTotal As String
        Dim shCC As Short
        Dim dTOPerCC, dCSPercentTotal, dTotalExc As Double
        Dim sPercent As String = String.Empty
        Dim sResultAll As String = String.Empty
        Dim sPosition As String
        Dim sBouquet As String
        Dim i As Integer = 0

        Try
            sSQL = "SELECT * FROM CostSharing WHERE ((CodeNrLink) = " & CInt(sKey) & ") ORDER BY CodeNr;"
            dvCC = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If dvCC.Count <> 0 Then
                Try
                    For i = 0 To Me.grd1.Columns.Count - 1
                        grd1.Item(i, shRow).Value = sPercent
                    Next
                Catch ex As System.Exception
                End Try

                bFlag = ReturnCode(nNr, 3)

                dTO = GetTurnOver(sCode)

                For shCC = 0 To dvCC.Count - 1

                    nCSKey = Format((dvCC.Item(shCC)("CodeNr").ToString), "{0}")
                    sBouquet = ReturnCode(nCSKey, 2)
                    If sBouquet = "4" Then

                        nCCKey = CInt(sKey)
                        sCodeCC = ReturnCode(nCSKey, 0)

                        If bFlag Then
                            dTOPerCC = 0
                            dCSPercent = GetTotalCO(sCodeCC)
                            ' Example: GetTotalCO 50 against dCOGrandTotal 200 gives 0.25, so dTO
                            ' 1000 shows "*250 (25%)"; if either value is 0, the cell shows "*0
                            ' (0%)".
                            If dCSPercent <> 0 And dCOGrandTotal <> 0 Then
                                dCSPercentTotal = dCSPercent / dCOGrandTotal
                                dTOPerCC = dTO * dCSPercentTotal
                                dCSPercentTotal = g_DataFunctions.GetValue(dCSPercentTotal * 100, False)
                            Else
                                dCSPercentTotal = 0
                            End If

                            dCSPercentTotal = Format((dCSPercentTotal), "Standard")
                            dTOPerCC = Format((dTOPerCC), "Standard")
                            sPercent = "*" + CStr(dTOPerCC) + " (" + CStr(dCSPercentTotal) + "%)"
                            sPosition = nCSKey.ToString()
                            grd1.Item(sPosition, shRow).Value = sPercent

                            Me.grd1.Rows(shRow).Height = 21
                        Else
                            ' Fixed mode applies the stored percentage as GetCalculationPreCC
                            ' does, without the "*" marker.
                            dCSPercent = ReturnCSPercent(nCSKey, nCCKey, 0)

                            dCSPercentTotal = g_DataFunctions.GetValue(dCSPercent / 100, False)

                            dTOPerCC = dTO * dCSPercentTotal

                            dTOPerCC = Format((dTOPerCC), "Standard")

                            sPercent = CStr(dTOPerCC) + " (" + CStr(dCSPercent) + "%)"
                            sPosition = nCSKey.ToString()
                            grd1.Item(sPosition, shRow).Value = sPercent

                            Me.grd1.Rows(shRow).Height = 21


                        End If
                    End If

                Next

            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' A click on the second-to-last grdKSTCC row reloads the grids with LoadData(3) when the
    ''' clicked cell shows message nBase3 + 98; both option states make the same call.
    ''' </summary>
    Private Sub grdKSTCC_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKSTCC.CellMouseClick
        Try
            Me.Cursor = Cursors.WaitCursor
            If e.RowIndex = grdKSTCC.Rows.Count - 2 Then
                ' A cell whose Value is Nothing makes ToString throw; the Catch absorbs it and
                ' Finally still restores the cursor.
                If grdKSTCC.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = g_Messages.ShowMessage(globalvars.nBase3 + 98) Then
                    If Me.opt0.Checked Then
                        Call LoadData(3)
                    Else
                        Call LoadData(3)
                    End If
                End If
            End If
            Return
        Catch ex As System.Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
