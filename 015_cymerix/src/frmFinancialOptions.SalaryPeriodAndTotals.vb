' Loads the saved salary period settings and total codes into this financial options form.
' ShowSalaryPeriodAndTotals first runs a "Salary Info" lookup. If that view has rows, it sets the
' period option buttons, the day combo and three numeric fields from the SALOPT, OPT0, DAY0,
' DATE0, FIRST1 and SECOND settings. Otherwise it runs a shorter version, and only when
' globalvars.g_lCompanyNr is positive. Both paths then handle the GROSS, DEDUCT, ADD and NET
' codes. All steps share one Try, so an exception ends the method silently and controls already
' set keep their new values.
Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

 ''' <summary>
 ''' Results go only into the form's controls. Call it once cbo1 holds its items, because each day
 ''' loop searches cbo1.Items by position and selects nothing when the list is empty.
 ''' </summary>
 Public Sub ShowSalaryPeriodAndTotals()
        'Show last Salary Period run on screen
        Try
            Dim DVSearch As DataView
            Dim bFound As Boolean
            Dim snGrouping As Int16, snType As Int16, i As Int16
            Dim snOption As Int16
            Dim sText As String

            DVSearch = New DataView
            ' FindADORecord fills the fresh DataView. The branch below tests the view's Count
            ' rather than bFound.
            bFound = FindADORecord(0, 1, DVSearch, "Salary Info", "", "", "", False)
            If DVSearch.Count > 0 Then
                'Salary Period Info    
                sText = g_DataFunctionsDB.GetCTF("SALOPT", "")
                ' SALOPT is compared as exact text, so only "0" and "4" choose a period option.
                ' Any other text, such as an empty string or "00", disables cbo1, and nothing in
                ' this method enables it again.
                Select Case sText
                    Case Is = "0"
                        opt4.Checked = True
                        ' OPT0 picks the sub option under opt4: 1 checks opt5, 2 checks opt6 and 3
                        ' checks opt7. Any other value leaves only opt4 checked and loads no day
                        ' or numeric fields.
                        snOption = F.GVal(g_DataFunctionsDB.GetCTF("OPT0", ""))
                        Select Case snOption
                            Case 1
                                opt5.Checked = True
                                sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                                ' Selects the index equal to F.GVal of the DAY0 text. With seven
                                ' items and a result of 3, the loop stops at i = 3 and
                                ' SelectedIndex becomes 3. A result of 9 or -1 matches no index,
                                ' so the previous selection stays.
                                For i = 0 To cbo1.Items.Count - 1
                                    If i = F.GVal(sText) Then
                                        cbo1.SelectedIndex = i
                                        Exit For
                                    End If
                                Next
                                ' Setting NumericUpDown.Value outside its Minimum..Maximum throws
                                ' ArgumentOutOfRangeException. That jumps to the Catch, so FIRST1,
                                ' SECOND and every total below are skipped.
                                NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                                NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                                NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)
                            ' Loads the same four fields as case 1, in the same order. Only the
                            ' checked button differs.
                            Case 2
                                opt6.Checked = True
                                sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                                For i = 0 To cbo1.Items.Count - 1
                                    If i = F.GVal(sText) Then
                                        cbo1.SelectedIndex = i
                                        Exit For
                                    End If
                                Next
                                NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                                NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                                NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)

                            Case 3
                                opt7.Checked = True
                                ' DATE0 is set before the day combo here. If DATE0 is out of
                                ' range, cbo1 keeps its old selection.
                                NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                                sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                                For i = 0 To cbo1.Items.Count - 1
                                    If i = F.GVal(sText) Then
                                        cbo1.SelectedIndex = i
                                        Exit For
                                    End If
                                Next
                                NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                                NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)
                        End Select
                    ' Option "4" loads FIRST1, SECOND and DATE0 before DAY0. An out-of-range
                    ' FIRST1 therefore stops the method before the other three are touched.
                    Case Is = "4"
                        opt8.Checked = True
                        NumUpDwn1.Value = F.GVal(g_DataFunctionsDB.GetCTF("FIRST1", "").ToString)
                        NumUpDwn2.Value = F.GVal(g_DataFunctionsDB.GetCTF("SECOND", "").ToString)
                        NumUpDwn0.Value = F.GVal(g_DataFunctionsDB.GetCTF("DATE0", "").ToString)
                        sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                        For i = 0 To cbo1.Items.Count - 1
                            If i = F.GVal(sText) Then
                                cbo1.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Case Else
                        cbo1.Enabled = False
                End Select
                'Total Info
                sText = g_DataFunctionsDB.GetCTF("GROSS", "")
                If sText <> "" Then
                    DVSearch = New DataView
                    ' A new DataView replaces the "Salary Info" one, and the Code search value is
                    ' F.GVal of the stored text.
                    bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                    If bFound = True Then
                        If sText = "" Then
                            lkp2.Text = ""
                        Else
                            ' Reads Grouping and Type from the first row. A value outside
                            ' -32768..32767 cannot be stored in the Int16 variable, which sends
                            ' control to the Catch.
                            snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                            snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                            ' Gross is paired with Grouping 0 and Type 4.
                            If snGrouping = 0 And snType = 4 Then
                            End If
                        End If
                    End If
                Else
                    lkp2.Text = ""
                End If
                ' DEDUCT uses lkp3 and is paired with Grouping 1 and Type 4.
                sText = g_DataFunctionsDB.GetCTF("DEDUCT", "")
                If sText <> "" Then
                    Err.Number = 0
                    DVSearch = New DataView
                    bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                    If bFound = True Then
                        If sText = "" Then
                            lkp3.Text = ""
                        Else
                            snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                            snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                            If snGrouping = 1 And snType = 4 Then
                            End If
                        End If
                    End If
                Else
                    lkp3.Text = ""
                End If
                ' ADD uses lkp4 and is paired with Grouping 2 and Type 4.
                sText = g_DataFunctionsDB.GetCTF("ADD", "")
                If sText <> "" Then
                    Err.Number = 0
                    DVSearch = New DataView
                    bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                    If bFound = True Then
                        If sText = "" Then
                            lkp4.Text = ""
                        Else
                            snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                            snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                            If snGrouping = 2 And snType = 4 Then
                            End If
                        End If
                    End If
                Else
                    lkp4.Text = ""
                End If
                ' NET uses lkp5 and is tested against Grouping 3 only, with no Type check.
                sText = g_DataFunctionsDB.GetCTF("NET", "")
                If sText <> "" Then
                    Err.Number = 0
                    DVSearch = New DataView
                    bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                    If bFound = True Then
                        If sText = "" Then
                            lkp5.Text = ""
                        Else
                            snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                            snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                            If snGrouping = 3 Then
                            End If
                        End If
                    End If
                Else
                    lkp5.Text = ""
                End If


            Else
                ' This fallback runs only when the "Salary Info" view is empty. With a company
                ' number of zero or less, no control changes at all.
                If globalvars.g_lCompanyNr > 0 Then

                    sText = g_DataFunctionsDB.GetCTF("SALOPT", "")
                    Select Case sText
                        Case Is = "0"
                            opt4.Checked = True
                            snOption = F.GVal(g_DataFunctionsDB.GetCTF("OPT0", ""))
                            Select Case snOption
                                ' In this path, options 1 and 2 set only the day combo. NumUpDwn0,
                                ' NumUpDwn1 and NumUpDwn2 keep whatever values they held.
                                Case 1
                                    opt5.Checked = True
                                    sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                                    For i = 0 To cbo1.Items.Count - 1
                                        If i = F.GVal(sText) Then
                                            cbo1.SelectedIndex = i
                                            Exit For
                                        End If
                                    Next
                                Case 2 'Input SELECTEDINDEX for DAY0
                                    opt6.Checked = True
                                    sText = g_DataFunctionsDB.GetCTF("DAY0", "")
                                    For i = 0 To cbo1.Items.Count - 1
                                        If i = F.GVal(sText) Then
                                            cbo1.SelectedIndex = i
                                            Exit For
                                        End If
                                    Next

                                Case 3
                                    opt7.Checked = True
                                    ' Val reads leading numeric characters: "12abc" gives 12 and
                                    ' text with no leading number gives 0. The out-of-range rule
                                    ' for Value still applies.
                                    NumUpDwn0.Value = Val(g_DataFunctionsDB.GetCTF("DATE0", ""))
                            End Select

                        Case Is = "4"
                            opt8.Checked = True
                            ' Option "4" here loads only FIRST1 and SECOND. DATE0 and the day
                            ' combo are left as they were.
                            NumUpDwn1.Value = Val(g_DataFunctionsDB.GetCTF("FIRST1", ""))
                            NumUpDwn2.Value = Val(g_DataFunctionsDB.GetCTF("SECOND", ""))
                        Case Else
                            cbo1.Enabled = False
                    End Select
                    ' The totals repeat the first branch step for step, including the grouping
                    ' pairs 0, 1 and 2 with Type 4, and 3 for NET.
                    sText = g_DataFunctionsDB.GetCTF("GROSS", "")
                    If sText <> "" Then
                        Err.Number = 0
                        DVSearch = New DataView
                        bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                        If bFound = True Then
                            If sText = "" Then
                                lkp2.Text = ""
                            Else
                                snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                                snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                                If snGrouping = 0 And snType = 4 Then
                                End If
                            End If
                        End If
                    Else
                        lkp2.Text = ""
                    End If
                    ' Deduction code for lkp3, matched to Grouping 1 and Type 4 as above.
                    sText = g_DataFunctionsDB.GetCTF("DEDUCT", "")
                    If sText <> "" Then
                        Err.Number = 0
                        DVSearch = New DataView
                        bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                        If bFound = True Then
                            If sText = "" Then
                                lkp3.Text = ""
                            Else
                                snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                                snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                                If snGrouping = 1 And snType = 4 Then
                                End If
                            End If
                        End If
                    Else
                        lkp3.Text = ""
                    End If
                    ' Addition code for lkp4, matched to Grouping 2 and Type 4.
                    sText = g_DataFunctionsDB.GetCTF("ADD", "")
                    If sText <> "" Then
                        Err.Number = 0
                        DVSearch = New DataView
                        bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                        If bFound = True Then
                            If sText = "" Then
                                lkp4.Text = ""
                            Else
                                snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                                snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                                If snGrouping = 2 And snType = 4 Then
                                End If
                            End If
                        End If
                    Else
                        lkp4.Text = ""
                    End If
                    ' Net code for lkp5, matched to Grouping 3 alone. This is the last step before
                    ' the Catch.
                    sText = g_DataFunctionsDB.GetCTF("NET", "")
                    If sText <> "" Then
                        Err.Number = 0
                        DVSearch = New DataView
                        bFound = FindADORecord(0, 1, DVSearch, "Salary Types", "Code", F.GVal(sText), "", False)
                        If bFound = True Then
                            If sText = "" Then
                                lkp5.Text = ""
                            Else
                                snGrouping = F.GVal(DVSearch.Item(0).Item("Grouping").ToString)
                                snType = F.GVal(DVSearch.Item(0).Item("Type").ToString)
                                If snGrouping = 3 Then
                                End If
                            End If
                        End If
                    Else
                        lkp5.Text = ""
                    End If
                End If

            End If

        Catch ex As Exception

        End Try


    End Sub

End Class
