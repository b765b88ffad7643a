' Lets the user choose which chart-of-accounts codes are linked to the entry numbered nChartNR, by
' moving "code<tab>description" strings between two list boxes: lst0 holds the linked codes and
' lst1 holds candidate codes taken from Kind 4, Category 2 rows. Load fills lst0 first and then
' lst1, and the six buttons and double-clicks then move one entry or all entries across. Taking a
' code out of lst0, singly or all at once, clears its LinkKA in the database at once. Putting
' codes into lst0 changes only the list until Save writes nChartNR to every code in lst0. nChartNR
' must be set before the form loads, and Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Public Class frmChartLinkGroup

    ''' <summary>
    ''' Set by the caller. LoadUsedGroup lists the rows whose LinkKA matches it, and Save writes it
    ''' into LinkKA. RemoveALLGroup and AddAllCodes compare LinkKA's trimmed text with its ToString.
    ''' </summary>
    Public nChartNR As Integer

    ''' <summary>
    ''' One handler serves all six buttons, and the value F.GVal returns for the sender's name picks
    ''' the case. The cursor is reset after the Select or in the Catch, so a failed action never
    ''' leaves the wait cursor showing.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click
        Dim lIndex As Boolean
        Dim nIndex As Short

        Try
            nIndex = F.GVal(sender.name)

            Cursor = Cursors.WaitCursor
            Select Case nIndex

                Case 0
                    Me.Close()

                Case 1
                    lIndex = SaveSelectedGroups()
                    ' This assignment enables Save only when it failed, so the user can retry. On
                    ' success the form closes.
                    cmd1.Enabled = lIndex = False
                    If lIndex Then Me.Close()

                Case 2
                    ' AddCode only moves the selected available entry into lst0; nothing reaches
                    ' the database until Save runs.
                    AddCode()
                    lst1.Focus()
                    cmd1.Enabled = lst0.SelectedIndex >= 0
                    cmd2.Enabled = lst1.SelectedIndex >= 0
                    cmd3.Enabled = lst0.SelectedIndex >= 0
                    cmd4.Enabled = lst1.SelectedIndex >= 0
                    cmd5.Enabled = lst0.SelectedIndex >= 0


                Case 3
                    ' RemoveCode writes the cleared LinkKA for the selected linked code before
                    ' moving it to lst1. Closing without Save therefore still keeps that unlink.
                    RemoveCode()
                    lst0.Focus()
                    cmd1.Enabled = True
                    cmd2.Enabled = lst1.SelectedIndex >= 0
                    cmd3.Enabled = lst0.SelectedIndex >= 0
                    cmd4.Enabled = lst1.SelectedIndex >= 0
                    cmd5.Enabled = lst0.SelectedIndex >= 0


                Case 4
                    ' AddAllCodes rebuilds lst0 from the database and empties lst1 itself, so the
                    ' Clear here finds the list already empty.
                    AddAllCodes()
                    lst1.Items.Clear()
                    cmd1.Enabled = True
                    cmd2.Enabled = lst1.SelectedIndex >= 0
                    cmd3.Enabled = lst0.SelectedIndex >= 0
                    cmd4.Enabled = lst1.SelectedIndex >= 0
                    cmd5.Enabled = lst0.SelectedIndex >= 0

                Case 5
                    ' RemoveALLGroup clears LinkKA in the database for each code linked to
                    ' nChartNR and refills lst1. lst0 is then emptied, so the buttons that act on
                    ' lst0 are turned off.
                    RemoveALLGroup()
                    lst0.Items.Clear()
                    cmd1.Enabled = True
                    cmd2.Enabled = True
                    cmd3.Enabled = False
                    cmd4.Enabled = lst1.SelectedIndex >= 0
                    cmd5.Enabled = False

                    ' Selecting the first available entry lets Add (cmd2) act at once without a
                    ' click.
                    If lst1.Items.Count > 0 Then lst1.SelectedIndex = 0

                Case 6

            End Select
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the available list after unlinking everything. It walks every Kind 4, Category 2
    ''' row, picks one code per row, looks that code up, and clears LinkKA in the database where it
    ''' equals nChartNR. Each code whose LinkKA ends up empty is listed in lst1.
    ''' </summary>
    Private Sub RemoveALLGroup()
        Dim lIndex As Boolean
        Dim UtAdoGL As DataView
        Dim avGL As DataView = Nothing

        Dim i As Integer, sCode As String
        Dim nIndex As Short
        Dim nPos As Short
        Dim sDesc As String
        Dim sTmp As String = String.Empty
        Dim sSelected As String
        Dim sKA As String
        Dim li As Integer
        Dim lCounter As Integer

        UtAdoGL = Nothing
        ' Any exception ends the whole rebuild silently: LinkKA clears already written stay, and
        ' lst1 keeps whatever was added so far.
        Try

            ' lst1 is emptied first, because the duplicate checks below compare only against
            ' entries added in this pass.
            lst1.Items.Clear()

            ' ORDER BY Code keeps the listed codes in code order, since entries are appended as
            ' rows are read.
            sSelected = "SELECT * FROM [Chart of Accounts] where Kind = 4 and Category = 2 ORDER BY Code;"
            avGL = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSelected).DefaultView
            If avGL.Count > 0 Then
                ' The counter is a Short, so more than 32,768 rows would overflow here, and the
                ' empty Catch would end the rebuild.
                For nIndex = 0 To CShort(avGL.Count - 1)

                    ' Each row contributes only its most specific non-empty code: Subgroup, else
                    ' Group, else Class. For example, Subgroup "", Group "41" and Class "4" give
                    ' "41".
                    sTmp = Trim(Format(avGL(nIndex).Item("Subgroup").ToString, "{0}"))
                    If sTmp <> "" Then

                        lCounter = lst1.Items.Count

                        ' The code is listed only if no lst1 entry already starts with it. A match
                        ' sets lIndex False and stops the scan, and an empty lst1 accepts it
                        ' straight away.
                        If lCounter > 0 Then
                            For i = 0 To lCounter - 1
                                sCode = lst1.Items(i).ToString
                                ' Each entry stores the code before a tab. For "4100<tab>Sales"
                                ' the tab sits at position 5, so length 4 is passed and yields
                                ' "4100". With no tab, or a tab at position 1, a length of 2 is
                                ' passed instead.
                                nPos = InStr(sCode, vbTab, CompareMethod.Text)

                                If nPos > 1 Then
                                    sCode = F.Left(sCode, nPos - 1)
                                Else
                                    sCode = F.Left(sCode, 2)
                                End If
                                ' Under Option Compare Text this equality ignores case, so "a1"
                                ' and "A1" count as the same code.
                                If sCode = sTmp Then
                                    lIndex = False
                                    Exit For
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Next i
                        Else
                            lIndex = True
                            sSelected = sTmp

                        End If
                    Else
                        sTmp = Trim(Format(avGL(nIndex).Item("Group").ToString, "{0}"))
                        If sTmp <> "" Then

                            lCounter = lst1.Items.Count

                            If lCounter > 0 Then
                                For i = 0 To lCounter - 1
                                    sCode = lst1.Items(i).ToString
                                    nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                    If nPos > 1 Then
                                        sCode = F.Left(sCode, nPos - 1)
                                    Else
                                        sCode = F.Left(sCode, 2)
                                    End If
                                    If sCode = sTmp Then
                                        lIndex = False
                                        Exit For
                                    Else
                                        lIndex = True
                                        sSelected = sTmp
                                    End If
                                Next i
                            Else
                                lIndex = True
                                sSelected = sTmp
                            End If

                        Else
                            sTmp = Trim(Format(avGL(nIndex).Item("Class").ToString, "{0}"))
                            If sTmp <> "" Then
                                lCounter = lst1.Items.Count

                                If lCounter > 0 Then
                                    For i = 0 To lCounter - 1
                                        sCode = lst1.Items(i).ToString
                                        nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                        If nPos > 1 Then
                                            sCode = F.Left(sCode, nPos - 1)
                                        Else
                                            sCode = F.Left(sCode, 2)
                                        End If
                                        If sCode = sTmp Then
                                            lIndex = False
                                            Exit For
                                        Else
                                            lIndex = True
                                            sSelected = sTmp
                                        End If
                                    Next i
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Else
                                ' A row whose Subgroup, Group and Class are all empty adds
                                ' nothing.
                                lIndex = False
                            End If
                        End If
                    End If

                    If lIndex Then
                        ' FindADORecord fills UtAdoGL with the chart row for the chosen code; only
                        ' UtAdoGL.Count decides what follows.
                        lIndex = FindADORecord(0, 1, UtAdoGL, "Chart of Accounts", "Code", "::" & sSelected, "", False)
                        If UtAdoGL.Count > 0 Then


                            sKA = Trim(Format(UtAdoGL(0).Item("LinkKA").ToString, "{0}"))

                            ' A code linked to this chart entry is unlinked in the database at
                            ' once and then offered as available.
                            If sKA = nChartNR.ToString Then
                                ' A fresh field builder is made for each update, so arrField holds
                                ' only LinkKA.
                                Dim UtField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                                UtField.SetSQLFields("LinkKA", "", 0)
                                arrField = UtField.GetSQLFields()

                                arrWhere = Nothing
                                li = 0
                                ReDim Preserve arrWhere(li)
                                arrWhere(li).Name = "Code"
                                ' Doubling single quotes keeps a code such as O'1 inside the
                                ' literal: the condition becomes = 'O''1'.
                                arrWhere(li).Value = " = '" & Replace(sSelected, "'", "''") & "'"


                                BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, "Chart of Accounts", arrWhere)

                                sDesc = Trim(Format(UtAdoGL(0).Item("Description").ToString, "{0}"))
                                sCode = Trim(Format(UtAdoGL(0).Item("Code").ToString, "{0}"))
                                sCode = sCode & vbTab & sDesc
                                lst1.Items.Add(sCode)

                            ElseIf sKA = "" Then
                                sDesc = Trim(Format(UtAdoGL(0).Item("Description").ToString, "{0}"))
                                sCode = Trim(Format(UtAdoGL(0).Item("Code").ToString, "{0}"))
                                sCode = sCode & vbTab & sDesc
                                lst1.Items.Add(sCode)

                            End If

                        End If
                    End If
                Next nIndex
            End If

            ' Selecting the first entry keeps the Add buttons, which test lst1.SelectedIndex,
            ' usable.
            If lst1.Items.Count > 0 Then
                lst1.SelectedIndex = 0
            End If


        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Sets LinkKA to nChartNR for every code in the linked list. Codes no longer in that list are
    ''' not cleared here, because RemoveCode and RemoveALLGroup already wrote that change. If
    ''' anything throws, the loop stops at that row, the error is shown and the function returns the
    ''' default False.
    ''' </summary>
    Private Function SaveSelectedGroups() As Boolean
        ' arrField and arrWhere are shared outside this method and are rebuilt for every code
        ' before each update.
        Dim UtAdoGL As DataView
        UtAdoGL = Nothing
        Dim nIndex As Short
        Dim i As Integer
        Dim lIndex As Integer
        Dim sCode As String = String.Empty
        Dim sNum As String
        Dim nPos As Short
        Dim li As Integer

        Try

            ' An empty lst0 skips the loop and still returns True, so Save with nothing linked
            ' succeeds and the form closes.
            lIndex = lst0.Items.Count

            If lIndex > 0 Then

                For i = 0 To lIndex - 1
                    Dim UtField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)


                    ' Each entry is cut back to its code exactly as in the list builders: the text
                    ' before a tab past position 1, otherwise a length of 2.
                    sCode = lst0.Items(i).ToString
                    nPos = InStr(sCode, vbTab, CompareMethod.Text)
                    If nPos > 1 Then
                        sCode = F.Left(sCode, nPos - 1)
                    Else
                        sCode = F.Left(sCode, 2)
                    End If
                    UtField.SetSQLFields("LinkKA", nChartNR, 0)
                    arrField = UtField.GetSQLFields()

                    arrWhere = Nothing
                    li = 0
                    ReDim Preserve arrWhere(li)
                    arrWhere(li).Name = "Code"
                    ' Each code gets its own single-condition WHERE, so each loop pass issues one
                    ' update against that code's rows.
                    arrWhere(li).Value = " = '" & Replace(sCode, "'", "''") & "'"

                    BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, "Chart of Accounts", arrWhere)

                Next i

            End If
            ' Reached only when every update ran without throwing; the Catch shows the message,
            ' and the function then returns False.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the linked list from every code whose chart row has LinkKA empty, "0" or nChartNR,
    ''' then empties the available list. Rows linked to another chart entry are not listed.
    ''' It only reads the database; the links are written when Save runs.
    ''' </summary>
    Private Sub AddAllCodes()
        Dim lIndex As Boolean
        Dim UtAdoGL As DataView
        Dim avGL As DataView = Nothing
        UtAdoGL = Nothing
        Dim i As Integer, sCode As String
        Dim nIndex As Short
        Dim nPos As Short
        Dim sDesc As String
        Dim sTmp As String = String.Empty
        Dim sSelected As String
        Dim sKA As String

        Dim lCounter As Integer

        Try


            ' lst0 is rebuilt from the database, so entries the user had moved in but not yet
            ' saved are replaced by the database view.
            lst0.Items.Clear()
            sSelected = "SELECT * FROM [Chart of Accounts] where Kind = 4 and Category = 2 ORDER BY Code;"
            avGL = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSelected).DefaultView
            If avGL.Count > 0 Then
                ' The candidate rows and the choice of one code per row match RemoveALLGroup, but
                ' the duplicate checks run against lst0 here.
                For nIndex = 0 To CShort(avGL.Count - 1)

                    sTmp = Trim(Format(avGL(nIndex).Item("Subgroup").ToString, "{0}"))
                    If sTmp <> "" Then

                        lCounter = lst0.Items.Count

                        If lCounter > 0 Then
                            For i = 0 To lCounter - 1
                                sCode = lst0.Items(i).ToString
                                nPos = InStr(sCode, vbTab, CompareMethod.Text)

                                If nPos > 1 Then
                                    sCode = F.Left(sCode, nPos - 1)
                                Else
                                    sCode = F.Left(sCode, 2)
                                End If
                                ' The comparison ignores case under Option Compare Text, so a code
                                ' differing only in case is treated as already listed.
                                If sCode = sTmp Then
                                    lIndex = False
                                    Exit For
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Next i
                        Else
                            lIndex = True
                            sSelected = sTmp

                        End If
                    Else
                        sTmp = Trim(Format(avGL(nIndex).Item("Group").ToString, "{0}"))
                        If sTmp <> "" Then

                            lCounter = lst0.Items.Count

                            If lCounter > 0 Then
                                For i = 0 To lCounter - 1
                                    sCode = lst0.Items(i).ToString
                                    nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                    If nPos > 1 Then
                                        sCode = F.Left(sCode, nPos - 1)
                                    Else
                                        sCode = F.Left(sCode, 2)
                                    End If
                                    If sCode = sTmp Then
                                        lIndex = False
                                        Exit For
                                    Else
                                        lIndex = True
                                        sSelected = sTmp
                                    End If
                                Next i
                            Else
                                lIndex = True
                                sSelected = sTmp
                            End If

                        Else
                            sTmp = Trim(Format(avGL(nIndex).Item("Class").ToString, "{0}"))
                            If sTmp <> "" Then
                                lCounter = lst0.Items.Count

                                If lCounter > 0 Then
                                    For i = 0 To lCounter - 1
                                        sCode = lst0.Items(i).ToString
                                        nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                        If nPos > 1 Then
                                            sCode = F.Left(sCode, nPos - 1)
                                        Else
                                            sCode = F.Left(sCode, 2)
                                        End If
                                        If sCode = sTmp Then
                                            lIndex = False
                                            Exit For
                                        Else
                                            lIndex = True
                                            sSelected = sTmp
                                        End If
                                    Next i
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Else
                                ' Rows with no Subgroup, Group or Class are skipped.
                                lIndex = False
                            End If
                        End If
                    End If

                    If lIndex Then
                        ' Only the first row UtAdoGL returns is read for LinkKA, Description and
                        ' Code.
                        lIndex = FindADORecord(0, 1, UtAdoGL, "Chart of Accounts", "Code", "::" & sSelected, "", False)
                        If UtAdoGL.Count > 0 Then


                            sKA = Trim(Format(UtAdoGL(0).Item("LinkKA").ToString, "{0}"))

                            ' "0" counts as unlinked here, so such codes join lst0 and will be
                            ' written with nChartNR when Save runs.
                            If sKA = "" Or sKA = "0" Or sKA = nChartNR.ToString Then
                                sDesc = Trim(Format(UtAdoGL(0).Item("Description").ToString, "{0}"))
                                sCode = Trim(Format(UtAdoGL(0).Item("Code").ToString, "{0}"))
                                sCode = sCode & vbTab & sDesc
                                lst0.Items.Add(sCode)

                            End If

                        End If
                    End If
                Next nIndex
            End If

            If lst0.Items.Count > 0 Then
                lst0.SelectedIndex = 0
            End If

            ' Every eligible candidate now sits in lst0, so the available list is emptied.
            lst1.Items.Clear()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' The lists must be filled before the buttons are set, because the Add and Remove buttons take
    ''' their state from each list's selection. Save stays disabled until the user makes a change.
    ''' Any load error is swallowed, leaving the form with whatever was filled.
    ''' </summary>
    Private Sub frmChartLinkGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ShowLabelsGL runs only when the global language flag is set.
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)

            LoadUsedGroup()
            LoadAvailableGroup()
            cmd0.Enabled = True
            cmd1.Enabled = False
            cmd2.Enabled = lst1.SelectedIndex >= 0
            cmd3.Enabled = lst0.SelectedIndex >= 0
            cmd4.Enabled = lst1.SelectedIndex >= 0
            cmd5.Enabled = lst0.SelectedIndex >= 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the available list with one entry per distinct code among Kind 4, Category 2 rows. A
    ''' code is listed only when its own row has LinkKA empty or "0"; the None path accepts only an
    ''' empty value.
    ''' </summary>
    Private Sub LoadAvailableGroup()
        ' An exception anywhere stops filling silently, leaving lst1 partly built.
        Dim lIndex As Boolean
        Dim UtAdoGL As DataView
        Dim avGL As DataView = Nothing
        UtAdoGL = Nothing
        Dim i As Integer, sCode As String
        Dim nIndex As Short
        Dim nPos As Short
        Dim sDesc As String
        Dim sTmp As String = String.Empty
        Dim sSelected As String
        Dim sKA As String

        Dim lCounter As Integer

        Try


            ' lst1 is emptied first; the duplicate scans below only see entries added during this
            ' load.
            lst1.Items.Clear()
            sSelected = "SELECT * FROM [Chart of Accounts] where Kind = 4 and Category = 2 ORDER BY Code;"
            avGL = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSelected).DefaultView
            If avGL.Count > 0 Then
                For nIndex = 0 To CShort(avGL.Count - 1)

                    ' The code is chosen the same way as elsewhere: Subgroup first, then Group,
                    ' then Class. It is dropped if it already heads an lst1 entry, ignoring case.
                    sTmp = Trim(Format(avGL(nIndex).Item("Subgroup").ToString, "{0}"))
                    If sTmp <> "" Then

                        lCounter = lst1.Items.Count

                        If lCounter > 0 Then
                            For i = 0 To lCounter - 1
                                sCode = lst1.Items(i).ToString
                                nPos = InStr(sCode, vbTab, CompareMethod.Text)

                                If nPos > 1 Then
                                    sCode = F.Left(sCode, nPos - 1)
                                Else
                                    sCode = F.Left(sCode, 2)
                                End If
                                If sCode = sTmp Then
                                    lIndex = False
                                    Exit For
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Next i
                        Else
                            lIndex = True
                            sSelected = sTmp

                        End If
                    Else
                        sTmp = Trim(Format(avGL(nIndex).Item("Group").ToString, "{0}"))
                        If sTmp <> "" Then

                            lCounter = lst1.Items.Count

                            If lCounter > 0 Then
                                For i = 0 To lCounter - 1
                                    sCode = lst1.Items(i).ToString
                                    nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                    If nPos > 1 Then
                                        sCode = F.Left(sCode, nPos - 1)
                                    Else
                                        sCode = F.Left(sCode, 2)
                                    End If
                                    If sCode = sTmp Then
                                        lIndex = False
                                        Exit For
                                    Else
                                        lIndex = True
                                        sSelected = sTmp
                                    End If
                                Next i
                            Else
                                lIndex = True
                                sSelected = sTmp
                            End If

                        Else
                            sTmp = Trim(Format(avGL(nIndex).Item("Class").ToString, "{0}"))
                            If sTmp <> "" Then
                                lCounter = lst1.Items.Count

                                If lCounter > 0 Then
                                    For i = 0 To lCounter - 1
                                        sCode = lst1.Items(i).ToString
                                        nPos = InStr(sCode, vbTab, CompareMethod.Text)
                                        If nPos > 1 Then
                                            sCode = F.Left(sCode, nPos - 1)
                                        Else
                                            sCode = F.Left(sCode, 2)
                                        End If
                                        If sCode = sTmp Then
                                            lIndex = False
                                            Exit For
                                        Else
                                            lIndex = True
                                            sSelected = sTmp
                                        End If
                                    Next i
                                Else
                                    lIndex = True
                                    sSelected = sTmp
                                End If
                            Else
                                lIndex = False
                            End If
                        End If
                    End If

                    If lIndex Then
                        ' UtAdoGL is passed in as Nothing, and only a row count above zero lets
                        ' its fields be read.
                        lIndex = FindADORecord(0, 1, UtAdoGL, "Chart of Accounts", "Code", "::" & sSelected, "", False)
                        If UtAdoGL.Count > 0 Then


                            sKA = Trim(Format(UtAdoGL(0).Item("LinkKA").ToString, "{0}"))

                            ' A code whose LinkKA is this entry's nChartNR is not matched here, so
                            ' it shows only in lst0 after LoadUsedGroup.
                            If sKA = "" Or sKA = "0" Then
                                sDesc = Trim(Format(UtAdoGL(0).Item("Description").ToString, "{0}"))
                                sCode = Trim(Format(UtAdoGL(0).Item("Code").ToString, "{0}"))
                                sCode = sCode & vbTab & sDesc
                                lst1.Items.Add(sCode)

                            End If

                        End If
                    End If
                Next nIndex
            End If

            ' Preselecting the first entry lets the load routine enable Add and Add All.
            If lst1.Items.Count > 0 Then
                lst1.SelectedIndex = 0
            End If

        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Fills lst0 with every row that FindADORecord returns for LinkKA matching nChartNR. Rows are
    ''' added in the order returned, with no duplicate check and no Kind or Category test in this
    ''' call.
    ''' </summary>
    Private Sub LoadUsedGroup()

        Dim UtAdoGL As New DataView
        Dim i As Integer
        Dim sCode As String
        Dim sDesc As String
        Dim lIndex As Boolean

        Try
            lst0.Items.Clear()

            ' nChartNR goes in as the search value itself. Its result flag is not checked; only
            ' the row count governs the listing.
            lIndex = FindADORecord(0, 1, UtAdoGL, "Chart of Accounts", "LinkKA", nChartNR, "", False)
            If UtAdoGL.Count > 0 Then

                For i = 0 To (UtAdoGL.Count - 1)
                    sDesc = Trim(Format(UtAdoGL(i).Item("Description").ToString, "{0}"))
                    sCode = Trim(Format(UtAdoGL(i).Item("Code").ToString, "{0}"))
                    sCode = sCode & vbTab & sDesc
                    lst0.Items.Add(sCode)
                Next i

                ' With any rows found, the first is selected so Remove and Remove All start
                ' enabled.
                If lst0.Items.Count > 0 Then
                    lst0.SelectedIndex = 0
                End If

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' A click changes only the buttons for the list that was clicked; the value from F.GVal is
    ''' compared as text with "0" or "1".
    ''' </summary>
    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst0.Click, lst1.Click

        Dim sName As String

        Try
            sName = F.GVal(sender.name)

            If sName = CStr(0) Then
                cmd3.Enabled = lst0.SelectedIndex >= 0
                cmd5.Enabled = lst0.SelectedIndex >= 0
            ElseIf sName = CStr(1) Then
                cmd2.Enabled = lst1.SelectedIndex >= 0
                cmd4.Enabled = lst1.SelectedIndex >= 0
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' A double-click on lst0 unlinks the selected code in the database at once through RemoveCode.
    ''' A double-click on lst1 only moves the code into lst0.
    ''' </summary>
    Private Sub lst_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst0.DoubleClick, lst1.DoubleClick

        Dim nIndex As Short
        
        Try

            nIndex = F.GVal(sender.name)

            Cursor = Cursors.WaitCursor
            If nIndex = 0 Then
                If lst0.Items.Count <> 0 Then
                    RemoveCode()
                    ' Button state here follows the item count rather than the selection, since
                    ' the move has already reselected a neighbour.
                    cmd3.Enabled = lst0.Items.Count > 0
                    cmd5.Enabled = lst0.Items.Count > 0
                    lst0.Focus()
                End If

            Else
                If lst1.Items.Count <> 0 Then
                    AddCode()
                    cmd2.Enabled = lst1.Items.Count > 0
                    cmd4.Enabled = lst1.Items.Count > 0
                    lst1.Focus()
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes an empty LinkKA for the code of the selected lst0 entry, then moves that entry's full
    ''' text to the end of lst1. It also removes the entry from lst0 and reselects a neighbour.
    ''' </summary>
    Private Sub RemoveCode()
        Dim lIndex As Boolean
        Dim li As Integer
        Dim nIndex As Short

        Dim nID As String
        Dim nPos As Integer

        Try
            If lst1.Items.Count <> 0 Then
                lIndex = True
            Else
                lIndex = True
            End If

            If lIndex Then
                Err.Number = 0
                Dim UtField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                ' lst0.Text is the selected entry's text; its code is cut out the same way as in
                ' the list builders.
                nID = lst0.Text
                nPos = InStr(nID, vbTab, CompareMethod.Text)
                If nPos > 1 Then
                    nID = F.Left(nID, nPos - 1)
                Else
                    nID = F.Left(nID, 2)
                End If

                UtField.SetSQLFields("LinkKA", "", 0)
                arrField = UtField.GetSQLFields()

                arrWhere = Nothing
                li = 0
                ReDim Preserve arrWhere(li)
                arrWhere(li).Name = "Code"
                arrWhere(li).Value = " = '" & Replace(nID, "'", "''") & "'"

                ' The database is updated before either list changes, so if the update throws,
                ' both lists stay as they were.
                BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, "Chart of Accounts", arrWhere)


                lst1.Items.Add(lst0.Text)
                ' The newly added entry is the last one, so it becomes the selection whenever it
                ' is not already selected.
                If lst1.SelectedIndex < lst1.Items.Count - 1 Then
                    lst1.SelectedIndex = lst1.Items.Count - 1
                End If
                cmd1.Enabled = True
                cmd2.Enabled = True
                cmd3.Enabled = True
            End If
            ' The old position is kept so the entry now at that place can be selected. For
            ' example, removing index 2 of 3 leaves 2 items, so index 1 is chosen; removing the
            ' only item selects -1.
            nIndex = lst0.SelectedIndex

            lst0.Items.RemoveAt(lst0.SelectedIndex)
            If lst0.Items.Count > nIndex Then
                lst0.SelectedIndex = nIndex
            Else
                lst0.SelectedIndex = nIndex - 1
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected lst1 entry to the end of lst0 and reselects a neighbour in lst1. It does
    ''' not touch the database, so the link is stored only when Save writes LinkKA for every lst0
    ''' entry.
    ''' </summary>
    Private Sub AddCode()

        Dim lIndex As Boolean
        Dim nIndex As Short
        Try
            If lst0.Items.Count <> 0 Then
                lIndex = True
            Else
                lIndex = True
            End If

            If lIndex Then
                Err.Number = 0
                ' The entry's full "code<tab>description" text is copied, keeping the format that
                ' Save splits on.
                lst0.Items.Add(lst1.Text)
                If lst0.SelectedIndex < lst0.Items.Count - 1 Then
                    lst0.SelectedIndex = lst0.Items.Count - 1
                End If
                cmd1.Enabled = True
                cmd2.Enabled = True
                cmd3.Enabled = True
            End If

            ' The neighbour is chosen as in RemoveCode: the same index if an item still sits
            ' there, otherwise the one before. When the list is now empty, -1 clears the
            ' selection.
            nIndex = lst1.SelectedIndex
            lst1.Items.RemoveAt(lst1.SelectedIndex)
            If lst1.Items.Count > nIndex Then
                lst1.SelectedIndex = nIndex
            Else
                lst1.SelectedIndex = nIndex - 1
            End If
        Catch

        End Try


    End Sub

End Class
