' Collects an entry-date range and a voucher range for the general-ledger journal report, checks
' them, and then either passes an output mode to ShowGLJournal or opens the filter dialog. The two
' masked date boxes and the two text boxes share focus state in sLastObject and nLastIndex.
' Because of that, moving from the first box of a pair into an empty second box copies the first
' value across. bSelect, held outside this class, makes a click select all the text once per
' visit. CreateJournalSQL and CreateJournal read the same boxes and the globalVarsGL filter
' settings to build a SELECT with an optional WHERE and an ORDER BY: the first returns SQL Server
' text using CONVERT style 101 dates, the second runs hash-delimited date SQL through BLLDF.
' Option Compare Text makes the string comparisons here case-insensitive, and Option Strict Off
' allows the late-bound .name and .Text calls on sender.
Option Compare Text
Option Strict Off
Option Explicit On

Imports combit.ListLabel17
Imports melraNo.Files

Public Class frmGLJournal

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-entrancy guard: while it is set, cmd_Click returns at once. cmd_Click clears it on both
    ''' its normal and Catch paths.
    ''' </summary>
    Private bBusy As Boolean
    ''' <summary>
    ''' Kind of control that last got focus: "mask", "text", or empty after a check box. The
    ''' GotFocus handlers copy a value forward only when the previous focus was the same kind.
    ''' </summary>
    Private sLastObject As String
    ''' <summary>
    ''' Index of the box that last got focus. It is compared with the current index so that copying
    ''' happens only when moving from box 0 to box 1.
    ''' </summary>
    Private nLastIndex As Short
    ''' <summary>
    ''' Non-zero makes the leading sort column DESC in both SQL builders; zero makes it ASC.
    ''' </summary>
    Private m_bDesc As Short
    ''' <summary>
    ''' Sort code read only by CreateJournal. Cases 0 to 8 (except 3) pick the leading ORDER BY
    ''' column; any other value sorts by voucher, then transaction number.
    ''' </summary>
    Private m_nSort As Short
    ''' <summary>
    ''' Set by Backspace or Delete in a date box. The next TextChanged then keeps the text as typed
    ''' instead of passing it through CheckIfDate1_GL, so characters can be erased.
    ''' </summary>
    Private bBackKey As Boolean


    ''' <summary>
    ''' Both lookup buttons share this handler; the button name decides which masked date box
    ''' DateLookup fills.
    ''' </summary>
    Private Sub LookUpDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click

        Select Case CType(sender, Button).Name
            Case "lkp0"
                DateLookup(msk0)
            Case "lkp1"
                DateLookup(msk1)
        End Select

    End Sub

    ''' <summary>
    ''' Shared handler for the seven command buttons. The index value taken from the sender's name
    ''' selects output, cancel or filter.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6.Click, cmd5.Click, cmd4.Click, cmd3.Click, cmd2.Click, cmd1.Click, cmd0.Click
        Dim index As Short = F.GVal(CType(sender, Object).name)
        Dim nWhatFilter As Short = 0
        Dim nWhatOption As Short
        Dim sFileName As String = String.Empty
        Dim ReportPadsFileName As String

        Try

            ' This test runs before the cursor changes, so a rejected second click leaves the
            ' running action's wait cursor alone.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Select Case index
                Case 0, 1, 4, 5, 6
                    'Preview, Print, Setup, Excel, PDF
                    If ValidateDates() Then
                        If chk0.Checked Then
                            ReportPadsFileName = "07.20.00.000C1"
                        Else
                            ReportPadsFileName = "07.20.00.000C0"
                        End If

                        ' ShowGLJournal receives 1 for preview, 2 for print, 4 for setup and 3 for
                        ' export. For export, nWhatFilter picks Excel (1) or PDF (0); for the
                        ' other modes sFileName stays empty.
                        Select Case index
                            Case 0
                                nWhatOption = 1     'preview,
                            Case 1
                                nWhatOption = 2     'print                           
                            Case 4
                                nWhatOption = 4     'setup
                            Case 5
                                nWhatOption = 3
                                nWhatFilter = 1     'excel option
                                ' The export path is the LLTempPath entry with "GL Journal"
                                ' appended directly, so the stored path needs its own trailing
                                ' separator. A missing entry leaves just "GL Journal".
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sFileName = sExcelFilesGL & "GL Journal"

                            Case 6
                                nWhatOption = 3
                                nWhatFilter = 0     'pdf option 
                                sExcelFilesGL = Trim(profile.ReadProfileString("Path Settings", "LLTempPath", ""))
                                sFileName = sExcelFilesGL & "GL Journal"
                        End Select

                        Call ShowGLJournal(nWhatOption, nWhatFilter, sFileName)
                    End If
                Case 2
                    ' Clearing the global flag before closing makes the next query built by either
                    ' SQL builder leave out g_sSQLFilter.
                    globalVarsGL.g_bFilterFlag = False 'Cancel all filters
                    Close()
                Case 3
                    ' The g_nFilterMode set here also picks the data source in the SQL builders: 1
                    ' uses MLG005, any other value uses vw_GL_MLG005wT or QMLG005wT.
                    If chk0.Checked = True Then globalVarsGL.g_nFilterMode = 2 Else globalVarsGL.g_nFilterMode = 1
                    globalVarsGL.nApplyMode = 1
                    ' The dialog is modal, so its settings are in globalVarsGL before the cursor
                    ' is reset. It is disposed explicitly because closing a form shown with
                    ' ShowDialog does not dispose it.
                    frmApplyFilter.ShowDialog()
                    frmApplyFilter.Dispose()
            End Select
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        Catch ex As Exception ' Err_Renamed
            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when each date box either matches mskBlank.Text or holds text IsDate
    ''' accepts. An exception leaves the default False.
    ''' </summary>
    Private Function ValidateDates() As Boolean
        Dim Start As Integer
        Dim bBadDates As Boolean
        Dim lPos As Integer
        Try
            For Start = 0 To 1
                ' Remembers which box is being checked so focus can be moved to the failing one
                ' after the loop.
                lPos = Start
                If Me.Controls("grp0").Controls("msk" & CStr(Start)).Text <> mskBlank.Text Then
                    bBadDates = Not (IsDate(Me.Controls("grp0").Controls("msk" & CStr(Start)).Text))
                End If
                ' Stops at the first bad box. For example, if msk0 is valid and msk1 is not, lPos
                ' ends at 1 and msk1 gets focus.
                If bBadDates Then Exit For
            Next Start
            If bBadDates Then
                Beep()
                MsgBox(g_Messages.ShowMessage(5), MsgBoxStyle.Exclamation, "")
                Me.Controls("grp0").Controls("msk" & CStr(lPos)).Focus()
            Else
                ValidateDates = True
            End If
        Catch ex As Exception ' Err_Renamed
        End Try
    End Function

    ''' <summary>
    ''' The first click into a box with an empty selection selects everything and sets bSelect, so
    ''' later clicks in the same visit place the caret normally. Leave clears bSelect.
    ''' </summary>
    Private Sub msk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.Click, msk0.Click
        Dim mskIn As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim mskSel As String
        Try
            If bSelect = False Then
                mskSel = mskIn.SelectedText
                If mskSel.Trim.Length = 0 Then
                    mskIn.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    Private Sub msk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.GotFocus, msk0.GotFocus
        Dim nIndex As Short
        Dim mskMaskedText As String
        Try
            nIndex = F.GVal(CType(sender, Object).name)
            ' Example: msk0 holds a date and focus moves straight to msk1 while msk1 still equals
            ' mskBlank.Text; msk1 then receives msk0's text, so both range ends start out equal.
            If sLastObject = "mask" Then
                Select Case nIndex
                    Case 1
                        If nIndex = nLastIndex + 1 Then
                            If Me.Controls("grp0").Controls("msk" & nIndex.ToString).Text = mskBlank.Text Then
                                mskMaskedText = CType(Me.Controls("grp0").Controls("msk" & nLastIndex.ToString), MaskedTextBox).Text
                                If F.Length(mskMaskedText) > 0 Then CType(Me.Controls("grp0").Controls("msk" & nIndex.ToString), MaskedTextBox).Text = mskMaskedText
                            End If
                        End If
                End Select

            End If
            ' The inner Try lets a SelectAll failure still reach the state update below.
            Try
                CType(sender, MaskedTextBox).SelectAll()
            Catch ex As Exception ' Err_Renamed
            End Try
            sLastObject = "mask"
            nLastIndex = nIndex
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' F4 opens the date picker for this box and then returns focus to it.
    ''' </summary>
    Private Sub msk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
            msk1.KeyDown, msk0.KeyDown
        Dim nIndex As Short
        Try
            nIndex = F.GVal(CType(sender, Object).name)
            If e.KeyCode = System.Windows.Forms.Keys.F4 Then
                Select Case nIndex
                    Case 0
                        DateLookup(msk0)
                    Case 1
                        DateLookup(msk1)
                End Select
                CType(Me.Controls("grp0").Controls("msk" & nIndex.ToString), MaskedTextBox).Focus()
            ElseIf e.KeyCode = System.Windows.Forms.Keys.Back Then
                bBackKey = True
            ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
                bBackKey = True
            End If
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' Resetting bSelect means the next click after coming back to a box selects its contents
    ''' again.
    ''' </summary>
    Private Sub msk_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.Leave, msk0.Leave
        Try
            bSelect = False
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' On leaving a date box, non-empty text is normalised by CheckIfDate1_GL. If
    ''' g_DateFunctions.CheckIfDate accepts the result and it differs from the text, it replaces the
    ''' text. If it is unchanged, the date is copied into msk1 when msk1 is still blank.
    ''' </summary>
    Private Sub msk_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msk1.LostFocus, msk0.LostFocus
        Dim nIndex As Short = F.GVal(CType(sender, Object).name)
        Dim sDate As String
        Dim sCheckDate As String
        Try
            Select Case nIndex
                Case 0, 1
                    sDate = Trim(Me.Controls("grp0").Controls("msk" & CStr(nIndex)).Text)
                    If F.Length(sDate) <> 0 Then
                        sCheckDate = CheckIfDate1_GL(sDate)
                        If g_DateFunctions.CheckIfDate(sCheckDate) Then
                            If sDate <> sCheckDate Then
                                Me.Controls("grp0").Controls("msk" & CStr(nIndex)).Text = sCheckDate
                            Else
                                ' This runs for either box, so a complete date left in msk0 fills
                                ' an empty msk1 with the same value.
                                If msk1.Text = mskBlank.Text Then
                                    msk1.Text = sDate
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub


    ''' <summary>
    ''' Same select-on-first-click behaviour as msk_Click, applied to the voucher boxes and sharing
    ''' the same bSelect.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Click, txt0.Click
        Dim txtSel As String
        Dim txtIn As TextBox = CType(sender, TextBox)
        Try
            If bSelect = False Then
                txtSel = txtIn.SelectedText
                If txtSel.Trim.Length = 0 Then
                    txtIn.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors msk_GotFocus. Entering an empty txt1 right after txt0 copies txt0's text; for
    ''' example, txt0 "100" makes txt1 "100", so one voucher is selected unless the user changes it.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt0.GotFocus
        Dim nIndex As Short
        Dim sLickInt As String
        Try
            nIndex = F.GVal(CType(sender, Object).name)
            If sLastObject = "text" Then
                Select Case nIndex
                    Case 1
                        If nIndex = nLastIndex + 1 Then
                            If F.Length(CType(Me.Controls("grp0").Controls("txt" & nIndex.ToString), TextBox).Text) = 0 Then
                                sLickInt = CType(Me.Controls("grp0").Controls("txt" & nLastIndex.ToString), TextBox).Text
                                If F.Length(sLickInt) > 0 Then CType(Me.Controls("grp0").Controls("txt" & nIndex.ToString), TextBox).Text = sLickInt
                            End If
                        End If
                End Select

            End If
            CType(sender, TextBox).SelectAll()
            sLastObject = "text"
            nLastIndex = nIndex
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' The template label depends on chk1, so it is refreshed on every change.
    ''' </summary>
    Private Sub chk1_CheckedChanged(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles chk1.CheckedChanged
        Try
            GLTemplate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing sLastObject means passing through a check box breaks the copy-forward step between
    ''' the box pairs.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk1.GotFocus, chk0.GotFocus
        Try
            sLastObject = ""
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' Builds the query text from the form and the globals without running it.
    ''' </summary>
    Public Function CreateJournalSQL() As String

        Dim sSort As String

        '7/9/02 Determine which View or Mltable to use and what sort to use
        Dim sFilter As String = String.Empty
        Dim sView As String
        Dim sDesc As String

        Try
            ' m_bDesc affects only the first ORDER BY column; the voucher and transaction
            ' tie-breakers stay ascending.
            If m_bDesc Then
                sDesc = "DESC"
            Else
                sDesc = "ASC"
            End If

            'check if the global variable is empty
            If CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = "" Then CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = "0"

            ' Sort is stored on the shared g_GLDataFunctions object. opt0 sets it to "0" (entry
            ' date) when checked and "9" otherwise. "9" matches no Case, so it gives voucher, then
            ' transaction number.
            If opt0.Checked Then
                CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = "0"
            Else
                CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort = "9"
            End If

            Select Case CType(g_GLDataFunctions, zalnoRex.GLFilters).Sort
                Case "0"
                    sSort = "BkgEntryDate " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "2"
                    sSort = "BkgacctnumOpp " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "1"
                    sSort = "Bkgacctnum " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "4"
                    sSort = "Bkgvouchergr " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "5"
                    sSort = "Bkgvoudate " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "6"
                    sSort = "Bkgtext " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "7"
                    sSort = "BkgamountDebit " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case "8"
                    sSort = "BkgamountCredit " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case Else
                    sSort = "BkgVoucher " & sDesc & ", BkgTranNr;"
            End Select

            ' Filter mode 1 reads MLG005; any other mode reads vw_GL_MLG005wT.
            If globalVarsGL.g_nFilterMode = 1 Then
                sView = "MLG005"
            Else
                sView = "vw_GL_MLG005wT"
            End If

            sFilter = "SELECT * FROM " & sView & " "

            ' g_sSQLFilter is appended as it is, and the next step joins with AND when the flag is
            ' set. That text must therefore already contain its own WHERE.
            If globalVarsGL.g_bFilterFlag Then sFilter = sFilter & globalVarsGL.g_sSQLFilter

            ' Example with no filter flag, blank dates, txt0 "100", txt1 "250", opt0 checked, mode
            ' 1 and m_bDesc zero: "SELECT * FROM MLG005  WHERE  ((BkgVoucher>=100)) AND
            ' ((MLG005.BkgVoucher<=250))  ORDER BY BkgEntryDate ASC, Bkgvoucher, BkgTranNr;".
            If IsDate(msk0.Text) Or IsDate(msk1.Text) Or Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                If globalVarsGL.g_bFilterFlag Then
                    sFilter = sFilter & " AND "
                Else
                    sFilter = sFilter & " WHERE "
                End If

                'Add Date Where Clause 
                If IsDate(msk0.Text) Or IsDate(msk1.Text) Then
                    If IsDate(msk0.Text) And IsDate(msk1.Text) Then
                        ' CONVERT style 101 reads mm/dd/yyyy, which matches the Format pattern;
                        ' the escaped slashes stay literal whatever the culture. Both bounds are
                        ' inclusive.
                        sFilter = sFilter & " ((BkgEntryDate>=CONVERT(DATETIME,'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "',101)) AND (BkgEntryDate<=CONVERT(DATETIME,'" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "',101))) "
                    ElseIf IsDate(msk1.Text) Then
                        sFilter = sFilter & "((" & sView & ".BkgEntryDate <=CONVERT(DATETIME,'" & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "',101))) "
                    Else
                        sFilter = sFilter & "((" & sView & ".BkgEntryDate >=CONVERT(DATETIME,'" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "',101))) "
                    End If
                End If

                'Add Voucher Where Clause 
                If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                    If IsDate(msk0.Text) Or IsDate(msk1.Text) Then sFilter = sFilter & " AND "
                    If Len(txt0.Text) > 0 And Len(txt1.Text) > 0 Then
                        ' Val turns the text into a number, so trailing non-digits are dropped and
                        ' non-numeric text becomes 0. The number is inserted unquoted.
                        sFilter = sFilter & " ((BkgVoucher>=" & Val(txt0.Text) & ")) AND ((" & sView & ".BkgVoucher<=" & Val(txt1.Text) & ")) "
                    ElseIf Len(txt1.Text) > 0 Then
                        sFilter = sFilter & " ((" & sView & ".BkgVoucher<=" & Val(txt1.Text) & ")) "
                    Else
                        sFilter = sFilter & " ((" & sView & ".BkgVoucher>=" & Val(txt0.Text) & ")) "
                    End If
                End If
            End If

            '7/1/02 added sort to Insert String
            sFilter = sFilter & " ORDER BY " & sSort

            ' Exit Function still runs Finally, and Finally is the only place the result is
            ' assigned. After an exception, the caller gets whatever part of the query had been
            ' built.
            Exit Function

        Catch ex As Exception '    Err_Renamed

        Finally
            CreateJournalSQL = sFilter
        End Try
    End Function

    ''' <summary>
    ''' nWhatOption 0 reads the filtered rows into a DataTable; any other value runs SELECT … INTO
    ''' to create the table sTempName.
    ''' </summary>
    Public Sub CreateJournal(ByVal nWhatOption As Short, ByVal sTempName As String)

        'nWhatOption: 0 to read the data, otherwise to create the table sTempName


        Dim sSort As String
        '7/9/02 Determine which View or Mltable to use and what sort to use
        Dim sFilter As String
        Dim sView As String
        Dim sDesc As String
        Dim sSQLInsert As String
        Dim sTable As String
        Dim dvData As DataView = New DataView

        Try
            If m_bDesc Then
                sDesc = "DESC"
            Else
                sDesc = "ASC"
            End If

            ' Case 0 orders within a voucher by Bkgvouchseq; the other cases use BkgTranNr.
            Select Case m_nSort
                Case 0
                    'booking #
                    sSort = "Bkgvoucher " & sDesc & ", Bkgvouchseq;"
                Case 1
                    'opposite AccountNr
                    sSort = "BkgacctnumOpp " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 2
                    'booking date
                    sSort = "BkgEntryDate " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 4
                    'whole voucher
                    sSort = "Bkgvouchergr " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 5
                    'Voucher Date
                    sSort = "Bkgvoudate " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 6
                    'Booking Text
                    sSort = "Bkgtext " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 7
                    'Debit Amount
                    sSort = "BkgamountDebit " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case 8
                    'Credit Amount
                    sSort = "BkgamountCredit " & sDesc & ", Bkgvoucher, BkgTranNr;"
                Case Else
                    sSort = "BkgVoucher " & sDesc & ", BkgTranNr;"
            End Select

            ' sDesc is reused to hold the INTO clause. This must come after the sort text above
            ' has already taken in ASC or DESC.
            If nWhatOption = 0 Then
                sDesc = ""
            Else
                sDesc = "INTO " & sTempName & " "
            End If

            If globalVarsGL.g_nFilterMode = 1 Then
                sTable = "MLG005"

            Else
                ' In any mode other than 1, CreateTableMLG005wT runs first so QMLG005wT exists
                ' before it is queried.
                CreateTableMLG005wT()
                sTable = "QMLG005wT"
            End If


            ' Example: nWhatOption 2, sTempName "TmpJ" and mode 1 give "Select * INTO TmpJ  From
            ' MLG005", followed by the filter and ORDER BY.
            sView = "Select * " & sDesc & " From " & sTable

            sSQLInsert = "INSERT " & sDesc & " SELECT " & sTable & ".* From " & sTable & " "

            sFilter = ""
            If globalVarsGL.g_bFilterFlag Then
                sFilter = sFilter & globalVarsGL.g_sSQLFilter
            End If

            If IsDate(msk0.Text) Or IsDate(msk1.Text) Or Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                If globalVarsGL.g_bFilterFlag Then
                    sFilter = sFilter & " AND"
                Else
                    sFilter = sFilter & " WHERE"
                End If

                'Add Date Where Clause 
                If IsDate(msk0.Text) Or IsDate(msk1.Text) Then
                    If IsDate(msk0.Text) And IsDate(msk1.Text) Then
                        ' These date literals are hash-delimited in month/day/year form, unlike
                        ' the CONVERT form used by CreateJournalSQL. Both bounds are inclusive.
                        sFilter = sFilter & " ((" & sTable & ".BkgEntryDate>=#" & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#) And (" & sTable & ".BkgEntryDate<=#"
                        sFilter = sFilter & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#))"
                    ElseIf IsDate(msk1.Text) Then
                        sFilter = sFilter & "((" & sTable & ".BkgEntryDate <=#"
                        sFilter = sFilter & Format(CDate(msk1.Text), "MM\/dd\/yyyy") & "#))"
                    Else
                        sFilter = sFilter & "((" & sTable & ".BkgEntryDate >=#"
                        sFilter = sFilter & Format(CDate(msk0.Text), "MM\/dd\/yyyy") & "#))"
                    End If
                End If

                'Add Voucher Where Clause 
                If Len(txt0.Text) > 0 Or Len(txt1.Text) > 0 Then
                    If IsDate(msk0.Text) Or IsDate(msk1.Text) Then sFilter = sFilter & " and "
                    If Len(txt0.Text) > 0 And Len(txt1.Text) > 0 Then
                        ' The voucher bounds go through Val and are inserted unquoted, the same
                        ' way as in CreateJournalSQL.
                        sFilter = sFilter & " ((" & sTable & ".BkgVoucher>=" & Val(txt0.Text) & ")) And ((" & sTable & ".BkgVoucher<=" & Val(txt1.Text) & "))"
                    ElseIf Len(txt1.Text) > 0 Then
                        sFilter = sFilter & " ((" & sTable & ".BkgVoucher<=" & Val(txt1.Text) & "))"
                    Else
                        sFilter = sFilter & " ((" & sTable & ".BkgVoucher>=" & Val(txt0.Text) & "))"
                    End If
                End If
            End If

            '7/1/02 added sort to Insert String
            sFilter = sFilter & " ORDER BY " & sSort

            If nWhatOption = 0 Then
                Dim dtData As DataTable
                dtData = BLLDF.ExecuteDataTable(1, sView & sFilter)
                dvData = dtData.DefaultView
            Else
                'Create the template data via a View into the btrieve files 
                If BLLDF.TableExists(1, sTempName) Then
                    BLLDF.DeleteTable(1, sTempName)
                End If

                BLLDF.ExecuteSQL(1, sView & sFilter)
            End If

            Exit Sub

        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub


    ''' <summary>
    ''' Escape acts like the Cancel button: it clears the filter flag and closes the form.
    ''' </summary>
    Private Sub frmGLJournal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            globalVarsGL.g_bFilterFlag = False
            Close()
        End If
    End Sub

    Private Sub frmGLJournal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Labels are replaced only when the language file loaded; the template label is set
            ' either way.
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            GLTemplate()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' lblTemplate shows the report file name from GetReportFilename. chk1 chooses which of the two
    ''' report numbers is passed.
    ''' </summary>
    Private Sub GLTemplate()
        Try

            If chk1.Checked Then
                lblTemplate.Text = GetReportFilename(31, "GLR")
            Else
                lblTemplate.Text = GetReportFilename(3, "GLR")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' F4 in either voucher box opens LookUpAccounts, seeded with the box's current text. A
    ''' non-empty result is written back into that box through ShowAccountNr.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown, txt1.KeyDown
        Dim bEightDigits As Boolean
        Dim nIndex As Short = F.GVal(CType(sender, Object).name)
        Dim sAccountNumber As String = String.Empty

        '*** End of local Variable declaration***********

        '*** Purpose: Function enters the given accountnumber, looks if
        '***          account nr is alpha and displays Account Name opposite
        '*** In: sender: Current EditBox Object
        '***     e: type of KeyEvent

        'Listen to keyhandler
        If e.KeyCode = System.Windows.Forms.Keys.F4 Then
            'open search table
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            bBusy = True
            Select Case nIndex
                Case 0, 1

                    sAccountNumber = LookUpAccounts(Me.Controls("grp0").Controls("txt" & CStr(nIndex)).Text, "1234", "", 0)
                    If sAccountNumber <> vbNullString Then
                        bEightDigits = ShowAccountNr(Me.Controls("grp0").Controls("txt" & CStr(nIndex)), "", sAccountNumber, True, "", "", 3)
                    End If
            End Select
            bBusy = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Leave, txt0.Leave
        Try
            bSelect = False
        Catch ex As Exception ' Err_Renamed
        End Try
    End Sub

    ''' <summary>
    ''' Every text change goes through CheckIfDate1_GL, except the one right after Backspace or
    ''' Delete, which only clears bBackKey.
    ''' </summary>
    Private Sub msk_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles msk0.TextChanged, msk1.TextChanged
        Try
            If bBackKey Then
                CType(sender, MaskedTextBox).Text = sender.Text
                bBackKey = False

            Else
                CType(sender, MaskedTextBox).Text = CheckIfDate1_GL(sender.text)
            End If

            ' Making cmd0 the accept button means Enter after editing a date runs the preview
            ' path.
            Me.AcceptButton = cmd0
        Catch ex As Exception

        End Try

    End Sub


End Class
