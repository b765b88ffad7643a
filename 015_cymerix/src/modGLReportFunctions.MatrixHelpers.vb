' Looks up account positions and period amounts for the general-ledger reports, and fills the
' working tables MLG001, MLG003 and MLGTree from [Chart of Accounts]. Three index helpers read
' locked Kind 4 accounts of one Category in Code order and turn a code into a position. Two amount
' helpers take a date range from frmPrintBox9GL's mask fields, falling back to calendar-year
' bounds. They pass that range and the code to CreateSQL1 or CreateSQL, depending on
' g_nDatabaseType. CheckMLGTreeAndMLG001 copies chart rows into MLG001 and MLG003 when those are
' empty, then rebuilds MLGTree from MLG001 by looking codes up in MLG003. All table access goes
' through BLLDF with 1 as the first argument.
Partial Module modGLReportFunctions
    ''' <summary>
    ''' Returns how many preCC-flagged rows come before sCode among the locked Category 3, Kind 4
    ''' accounts sorted by Code. Only flagged rows are compared, so a code whose own preCC is false
    ''' never stops the loop, and the result becomes the total flagged count. Example: A (flagged),
    ''' B (not), C (flagged), D (flagged); sCode D gives 2, while sCode B and an unknown code both
    ''' give 3.
    ''' </summary>
    Private Function ReturnIndexPreCC(ByVal sCode As String) As Integer
        Dim vCheckTable As DataView
        Dim sDB_SQLString As String
        Dim vTable As DataView
        Dim nCount As Integer
        Dim nCategory As Integer = 3
        Dim nCount1 As Integer
        Dim sDataString As String
        Try
            nCount = 0
            'Read the level 0 data first
            If g_nDatabaseType = 1 Then
                sDB_SQLString = "SELECT Nr, Code, preCC FROM dbo.[Chart of Accounts] " & "Where (((Category) = " & nCategory & ") AND ((Kind) = 4) " & "And ((Locked) <> 0)) ORDER BY Code"
            Else
                sDB_SQLString = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, " & "[Chart of Accounts].preCC " & "From [Chart of Accounts] " & "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") " & "And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            ' The rows are walked by index in the ORDER BY Code order, so the result is only
            ' meaningful against another list sorted the same way.
            vTable = BLLDF.ExecuteDataTable(1, sDB_SQLString).DefaultView
            If vTable.Count > 0 Then
                For nCount1 = 0 To vTable.Count - 1
                    ' CBool of a DBNull preCC value throws, and that error reaches the caller
                    ' through the Throw below.
                    If CBool(vTable.Item(nCount1).Item("preCC")) = True Then
                        sDataString = Format(vTable.Item(nCount1).Item("Code").ToString, "{0}")
                        ' The match is tested before counting, so the matching row itself is not
                        ' included in the result.
                        If sCode = sDataString Then
                            Exit For
                        Else
                            nCount = nCount + 1
                        End If
                    End If
                Next
            End If
            ' Assigned only after the loop; an exception earlier is passed on to the caller.
            ReturnIndexPreCC = nCount
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the zero-based position of sCode among all locked Category 4, Kind 4 accounts in
    ''' Code order, with no preCC filter. A code in the first row and a code that is not found both
    ''' give 0. Example: with codes X, Y, Z, sCode Z gives 2, while X and an unknown code both give
    ''' 0. The empty Catch swallows errors, and the function then returns its default 0.
    ''' </summary>
    Private Function ReturnIndex(ByVal sCode As String) As Integer
        Dim vCheckTable As DataView
        Dim sDB_SQLString As String
        Dim vTable As DataView
        Dim nCount As Integer
        Dim nCategory As Integer = 4
        Dim nMaxCount As Integer
        Dim nCount1 As Integer
        Dim sDataString As String
        Try
            nMaxCount = 0
            'Read the level 0 data first
            If g_nDatabaseType = 1 Then
                sDB_SQLString = "SELECT Nr, Code FROM dbo.[Chart of Accounts] " & "Where (((Category) = " & nCategory & ") AND ((Kind) = 4) " & "And ((Locked) <> 0)) ORDER BY Code"
            Else
                sDB_SQLString = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code " & "From [Chart of Accounts] " & "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") " & "And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            vTable = BLLDF.ExecuteDataTable(1, sDB_SQLString).DefaultView
            ' On an empty result the loop is skipped and nMaxCount keeps its 0.
            If vTable.Count > 0 Then
                For nCount1 = 0 To vTable.Count - 1
                    sDataString = Format(vTable.Item(nCount1).Item("Code").ToString, "{0}")
                    If sCode = sDataString Then
                        nMaxCount = nCount1
                        Exit For
                    End If
                Next
            End If
            ReturnIndex = nMaxCount
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same position lookup as ReturnIndex, but over Category 3, the category ReturnIndexPreCC also
    ''' reads. For a code that is found and flagged preCC, this result exceeds ReturnIndexPreCC's by
    ''' the number of unflagged rows ahead of it. Errors are swallowed and yield 0.
    ''' </summary>
    Private Function ReturnIndexCC(ByVal sCode As String) As Integer
        Dim vCheckTable As DataView
        Dim sDB_SQLString As String
        Dim vTable As DataView
        Dim nCount As Integer
        Dim nCategory As Integer = 3
        Dim nMaxCount As Integer
        Dim nCount1 As Integer
        Dim sDataString As String
        Try
            nMaxCount = 0
            'Read the level 0 data first
            If g_nDatabaseType = 1 Then
                sDB_SQLString = "SELECT Nr, Code FROM dbo.[Chart of Accounts] " & "Where (((Category) = " & nCategory & ") AND ((Kind) = 4) " & "And ((Locked) <> 0)) ORDER BY Code"
            Else
                sDB_SQLString = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code " & "From [Chart of Accounts] " & "Where ((([Chart of Accounts].Category) = " & Format(nCategory, "") & ") " & "And (([Chart of Accounts].Kind) = 4) And (([Chart of Accounts].Locked) <>0)) ORDER BY [Chart of Accounts].Code;"
            End If
            vTable = BLLDF.ExecuteDataTable(1, sDB_SQLString).DefaultView
            If vTable.Count > 0 Then
                For nCount1 = 0 To vTable.Count - 1
                    sDataString = Format(vTable.Item(nCount1).Item("Code").ToString, "{0}")
                    If sCode = sDataString Then
                        nMaxCount = nCount1
                        Exit For
                    End If
                Next
            End If
            ReturnIndexCC = nMaxCount
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Totals sCode over the print dialog's date range. Any exception is passed on to the caller.
    ''' </summary>
    Private Function GetTurnOver(ByVal sCode As String) As Double
        Dim nDataValue As Double
        Dim vTable As New DataView
        Dim vCHTable As New DataView
        Dim sCHCode As String = String.Empty
        Dim vCHTable2 As New DataView
        Dim sCHCode2 As String = String.Empty
        Dim dStartDate As Date
        Dim dEndDate As Date
        Try
            ' Each bound is chosen independently. Mask text that IsDate accepts is used as typed;
            ' otherwise the bound comes from the current or previous calendar year according to
            ' g_nActYearCurrent. For example, an empty msk0 with a valid msk1 runs from the
            ' calendar start to the typed end date.
            If IsDate(frmPrintBox9GL.msk0.Text) = False Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    ' The Format-then-CDate round trip parses with the current culture.
                    ' g_sDateFormat must produce text CDate can read back, otherwise the
                    ' conversion throws and the error is passed on to the caller.
                    dStartDate = CDate(Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat))
                Else
                    dStartDate = CDate(Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat))
                End If
            Else
                ' CDate parses the typed text with the same current culture that IsDate just
                ' checked it against, so this conversion does not fail.
                dStartDate = CDate(frmPrintBox9GL.msk0.Text)
            End If
            If IsDate(frmPrintBox9GL.msk1.Text) = False Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dEndDate = CDate(Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat))
                Else
                    dEndDate = CDate(Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat))
                End If
            Else
                dEndDate = CDate(frmPrintBox9GL.msk1.Text)
            End If
            ' CreateSQL1 builds the amount query for g_nDatabaseType 1 and CreateSQL for any other
            ' type. The fourth argument is always True here, whereas ReturnTOCamount passes the
            ' state of chk0.
            If g_nDatabaseType = 1 Then
                nDataValue = g_DataFunctions.GetValue(CStr(CreateSQL1(dStartDate, dEndDate, sCode, True)), False)
            Else
                nDataValue = g_DataFunctions.GetValue(CStr(CreateSQL(dStartDate, dEndDate, sCode, True)), False)
            End If
            GetTurnOver = nDataValue
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fetches the amount for sCode over the same date range and fallbacks as GetTurnOver, but lets
    ''' chk0 set the query builder's fourth argument. Unlike GetTurnOver, it swallows errors and
    ''' then returns 0. It also always ends by calling DeleteTempTables with a name built from the
    ''' company number.
    ''' </summary>
    Private Function ReturnTOCamount(ByVal sCode As String) As Double
        Dim nDataValue As Double
        Dim vTable As New DataView
        Dim vCHTable As New DataView
        Dim sCHCode As String = String.Empty
        Dim vCHTable2 As New DataView
        Dim sCHCode2 As String = String.Empty
        Dim dStartDate As Date
        Dim dEndDate As Date
        Try
            If IsDate(frmPrintBox9GL.msk0.Text) = False Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dStartDate = CDate(Format(globalVarsGL.g_dActCalStart, globalvars.g_sDateFormat))
                Else
                    dStartDate = CDate(Format(globalVarsGL.g_dPrevCalStart, globalvars.g_sDateFormat))
                End If
            Else
                dStartDate = CDate(frmPrintBox9GL.msk0.Text)
            End If
            If IsDate(frmPrintBox9GL.msk1.Text) = False Then
                If globalVarsGL.g_nActYearCurrent = True Then
                    dEndDate = CDate(Format(globalVarsGL.g_dActCalEnd, globalvars.g_sDateFormat))
                Else
                    dEndDate = CDate(Format(globalVarsGL.g_dPrevCalEnd, globalvars.g_sDateFormat))
                End If
            Else
                dEndDate = CDate(frmPrintBox9GL.msk1.Text)
            End If
            If g_nDatabaseType = 1 Then
                ' chk0.Checked is read at call time, so the amount follows the dialog's check
                ' state at that moment.
                nDataValue = g_DataFunctions.GetValue(CStr(CreateSQL1(dStartDate, dEndDate, sCode, frmPrintBox9GL.chk0.Checked)), False)
            Else
                nDataValue = g_DataFunctions.GetValue(CStr(CreateSQL(dStartDate, dEndDate, sCode, frmPrintBox9GL.chk0.Checked)), False)
            End If
            ReturnTOCamount = nDataValue
        Catch ex As Exception
        End Try
        ' This sits after End Try, so it runs whether or not the amount was fetched, and an
        ' exception raised here reaches the caller. The name is the company number with 7
        ' appended, e.g. company 12 gives 127. The DirectCast throws if globalvars is not an
        ' ixleNia.innDatabase.
        g_DataFunctionsDB.DeleteTempTables(DirectCast(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")
    End Function
    ''' <summary>
    ''' Fills or rebuilds one working table chosen by nTable; any other value does nothing. MLG001
    ''' and MLG003 are loaded only while empty, so later chart changes are not copied into them,
    ''' whereas MLGTree is cleared and rebuilt on every call with 1. Tree texts come from MLG003, so
    ''' run nTable 2 first, or tree rows get empty class, group and subgroup fields. The empty Catch
    ''' swallows all errors.
    ''' </summary>
    Private Sub CheckMLGTreeAndMLG001(ByVal nTable As Integer)
        'nTable: 0 - MLG001, 1 - MLGTree, 2 - MLG003
        Dim vTable As New DataView
        Dim vTable1 As New DataView
        Dim vMainTable1 As New DataView
        Dim vSubgroupTable1 As New DataView
        Dim vChientTable As New DataView
        Dim vGroupTable As New DataView
        Dim vSubgroupTable As New DataView
        Dim vMainTable As New DataView
        Dim sTableName As String = "[Chart of Accounts]"
        Dim sSQLString As String
        Dim dAcc_Code As Integer
        Dim sMain_Code As String
        Dim sSub_Code As String
        Dim sMain_Text As String
        Dim sSub_Text As String
        Dim sClass As String
        Dim sType As String = String.Empty
        Dim sGroup As String
        Dim sSubgroup As String
        Dim sComment1 As String
        Dim sComment2 As String
        Dim sTmpCode As String
        Dim bBlnRet As Boolean
        Dim oCreateutField1 As quanoNex.CreateutField
        Dim bExistMLG001 As Boolean
        Dim bExistMGGTree As Boolean
        Dim bCheck1 As Boolean
        Dim oCreateutField3 As quanoNex.CreateutField
        Dim bExistMLG001_1 As Boolean
        Dim bCheck3 As Boolean
        Dim bCheck4 As Boolean
        Dim bCheck5 As Boolean
        Dim bExistMLG001_2 As Boolean
        Dim oCreateutField4 As quanoNex.CreateutField
        Try
            ' Only the row count of MLG001 is used here; any existing row blocks the whole load.
            If nTable = 0 Then
                bBlnRet = FindADORecord(0, 1, vTable, "MLG001", "", "", "Chanum", False)
                If vTable.Count = 0 Then
                    'MLG001: "Chanum", "Chatext", "Chagroup", "ChaType", "Chavatcat"
                    '"Chadeprp", "Chanumdep", "Chalock", "Chacomm1", "Chacomm2", "ChaAllowFC", "ChaFCCode", "ChaDefaultGrp", "ChaSettAcct"
                    '"Cost Center", "CC Needed", "CC Fixed", "CC Not Allowed", "Cost Object", "CO Needed", "CO Fixed", "CO Not Allowed", "Skip Flag"
                    '"Date Entered", "Entered By", "Date Updated", "Updated By", "Transcient", "LockedUntil", "Bruttogewinn"
                    sSQLString = "SELECT * FROM " & sTableName & " WHERE ((Type<5) AND (Kind=4)) ORDER BY [Chart of Accounts].Code"
                    ' Copies every account of Kind 4 with Type below 5, in Code order, with one
                    ' AddData call per row.
                    vMainTable = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
                    If vMainTable.Count > 0 Then
                        dAcc_Code = 0
                        ' An exception in any row ends the loop.
                        ' Rows already added stay, and since the table is then no longer empty, a
                        ' later call will not add the rest.
                        For dAcc_Code = 0 To vMainTable.Count - 1

                            ' A new builder is made for each row, so each AddData receives only
                            ' that row's fields.
                            oCreateutField1 = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            sClass = Format(vMainTable(dAcc_Code).Item("Class").ToString, "{0}")
                            sGroup = Format(vMainTable(dAcc_Code).Item("Group").ToString, "{0}")
                            sSubgroup = Format(vMainTable(dAcc_Code).Item("Subgroup").ToString, "{0}")
                            sTmpCode = Format(vMainTable(dAcc_Code).Item("Sett Account").ToString, "{0}")
                            sTmpCode = F.Left(sTmpCode, 3)
                            sComment1 = Format(vMainTable(dAcc_Code).Item("Comment 1").ToString, "{0}")
                            sComment1 = F.Left(sComment1, 30)
                            sComment2 = Format(vMainTable(dAcc_Code).Item("Comment 2").ToString, "{0}")
                            sComment2 = F.Left(sComment2, 30)
                            oCreateutField1.SetSQLFields("Chanum", vMainTable.Item(dAcc_Code).Item("Code").ToString, 1)
                            oCreateutField1.SetSQLFields("Chatext", vMainTable.Item(dAcc_Code).Item("Description").ToString, 1)
                            ' Chagroup takes the most specific level present: Subgroup if
                            ' non-empty, else Group, else Class. For example, Class 1, Group 10
                            ' and an empty Subgroup give Chagroup 10. This is the code the MLGTree
                            ' build later looks up in MLG003.
                            If sSubgroup.Length > 0 Then
                                oCreateutField1.SetSQLFields("Chagroup", vMainTable.Item(dAcc_Code).Item("Subgroup").ToString, 1)
                            ElseIf sGroup.Length > 0 Then
                                oCreateutField1.SetSQLFields("Chagroup", vMainTable.Item(dAcc_Code).Item("Group").ToString, 1)
                            Else
                                oCreateutField1.SetSQLFields("Chagroup", vMainTable.Item(dAcc_Code).Item("Class").ToString, 1)
                            End If
                            oCreateutField1.SetSQLFields("ChaType", vMainTable.Item(dAcc_Code).Item("Type").ToString, 1)
                            oCreateutField1.SetSQLFields("Chavatcat", vMainTable.Item(dAcc_Code).Item("VatCat").ToString, 1)
                            oCreateutField1.SetSQLFields("Chadeprp", vMainTable.Item(dAcc_Code).Item("Depr").ToString, 0)
                            oCreateutField1.SetSQLFields("Chanumdep", vMainTable.Item(dAcc_Code).Item("Depr Account").ToString, 1)
                            oCreateutField1.SetSQLFields("Chalock", vMainTable.Item(dAcc_Code).Item("Locked").ToString, 3)
                            oCreateutField1.SetSQLFields("Chacomm1", sComment1, 1)
                            oCreateutField1.SetSQLFields("Chacomm2", sComment2, 1)
                            oCreateutField1.SetSQLFields("ChaAllowFC", vMainTable.Item(dAcc_Code).Item("Allow FC").ToString, 3)
                            oCreateutField1.SetSQLFields("ChaFCCode", vMainTable.Item(dAcc_Code).Item("FC Code").ToString, 1)
                            oCreateutField1.SetSQLFields("ChaDefaultGrp", sTmpCode, 1)
                            oCreateutField1.SetSQLFields("ChaSettAcct", vMainTable.Item(dAcc_Code).Item("Sett Account").ToString, 1)
                            oCreateutField1.SetSQLFields("Cost Center", vMainTable.Item(dAcc_Code).Item("Cost Center").ToString, 1)
                            oCreateutField1.SetSQLFields("CC Needed", vMainTable.Item(dAcc_Code).Item("CC Needed").ToString, 3)
                            oCreateutField1.SetSQLFields("CC Fixed", vMainTable.Item(dAcc_Code).Item("CC Fixed").ToString, 3)
                            oCreateutField1.SetSQLFields("CC Not Allowed", vMainTable.Item(dAcc_Code).Item("CC Not Allowed").ToString, 3)
                            oCreateutField1.SetSQLFields("Cost Object", vMainTable.Item(dAcc_Code).Item("Cost Object").ToString, 1)
                            oCreateutField1.SetSQLFields("CO Needed", vMainTable.Item(dAcc_Code).Item("CO Needed").ToString, 3)
                            oCreateutField1.SetSQLFields("CO Fixed", vMainTable.Item(dAcc_Code).Item("CO Fixed").ToString, 3)
                            oCreateutField1.SetSQLFields("CO Not Allowed", vMainTable.Item(dAcc_Code).Item("CO Not Allowed").ToString, 3)
                            oCreateutField1.SetSQLFields("Skip Flag", vMainTable.Item(dAcc_Code).Item("Skip Flag").ToString, 3)
                            oCreateutField1.SetSQLFields("Date Entered", vMainTable.Item(dAcc_Code).Item("Date Entered").ToString, 2)
                            oCreateutField1.SetSQLFields("Entered By", vMainTable.Item(dAcc_Code).Item("Entered By").ToString, 1)
                            oCreateutField1.SetSQLFields("Date Updated", vMainTable.Item(dAcc_Code).Item("Date Updated").ToString, 2)
                            oCreateutField1.SetSQLFields("Updated By", vMainTable.Item(dAcc_Code).Item("Updated By").ToString, 1)
                            oCreateutField1.SetSQLFields("Transcient", vMainTable.Item(dAcc_Code).Item("Transcient").ToString, 3)
                            oCreateutField1.SetSQLFields("LockedUntil", vMainTable.Item(dAcc_Code).Item("LockedUntil").ToString, 2)
                            oCreateutField1.SetSQLFields("Bruttogewinn", vMainTable.Item(dAcc_Code).Item("Bruttogewinn").ToString, 3)

                            ' arrField is not declared in this method, so each row overwrites it,
                            ' and the last row's fields are still in it after the loop.
                            arrField = Nothing
                            arrField = oCreateutField1.GetSQLFields
                            BLLDF.AddData(1, arrField, "MLG001")
                            sClass = ""
                            sGroup = ""
                            sSubgroup = ""
                            sTmpCode = ""
                            sComment1 = ""
                            sComment2 = ""
                        Next dAcc_Code
                    End If
                End If
            ElseIf nTable = 1 Then
                ' The table is created only when missing, so an existing MLGTree keeps its
                ' structure and only loses its rows below.
                If Not BLLDF.TableExists(1, "MLGTree") Then
                    bCheck1 = g_DBManageGL.CreateTableMake("MLGTree")
                End If
                ' Type 0 uses the DELETE table.* FROM form, and any other type uses plain DELETE
                ' FROM.
                If g_nDatabaseType = 0 Then 'NOT SQL
                    sSQLString = "DELETE MLGTree.* FROM MLGTree;"
                Else
                    sSQLString = "DELETE FROM MLGTree "
                End If
                'DELETE ALL RECORDS OF MLGTree
                BLLDF.ExecuteSQL(1, sSQLString)
                ' Right after the delete the tree is empty, so the rebuild runs. If ExecuteSQL
                ' throws, the empty Catch ends the method with no rebuild.
                bExistMGGTree = FindADORecord(0, 1, vTable1, "MLGTree", "", "", "Chanum", False)
                If vTable1.Count = 0 Then
                    'MLGTree: "Chanum", "Class", "Class Text", "Group", "Group Text","Subgroup", "Subgroup Text","ChCType","ChGTYpe"
                    bExistMLG001 = FindADORecord(0, 1, vTable, "MLG001", "", "", "Chanum", False)
                    If vTable.Count > 0 Then
                        dAcc_Code = 0
                        For dAcc_Code = 0 To vTable.Count - 1
                            oCreateutField3 = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            ' Each MLG001 row supplies the account code and the Chagroup code
                            ' written by the nTable 0 load.
                            sMain_Code = Format(vTable.Item(dAcc_Code).Item("Chanum").ToString, "{0}")
                            sSub_Code = Format(vTable.Item(dAcc_Code).Item("Chagroup").ToString, "{0}")
                            ' All lookup results are reset for each row. An account whose codes
                            ' are not found in MLG003 therefore gets empty fields, not the
                            ' previous account's values.
                            sClass = ""
                            sType = ""
                            sGroup = ""
                            sSubgroup = ""
                            sMain_Text = ""
                            sSub_Text = ""
                            sComment1 = ""
                            sTmpCode = ""
                            ' The account's Chagroup is looked up in MLG003 by ChgCode. That
                            ' record names the class, group and subgroup codes, and each is then
                            ' looked up again for its own text. If Chagroup has no MLG003 record,
                            ' the tree row carries only Chanum.
                            bExistMLG001_1 = FindADORecord(0, 1, vSubgroupTable1, "MLG003", "ChgCode", "::" & sSub_Code, "", False)
                            If vSubgroupTable1.Count <> 0 Then
                                sClass = Format(vSubgroupTable1.Item(0).Item("Chgclass").ToString, "{0}")
                                sGroup = Format(vSubgroupTable1.Item(0).Item("Chggroup").ToString, "{0}")
                                sSubgroup = Format(vSubgroupTable1.Item(0).Item("Chgsubgroup").ToString, "{0}")
                                ' The class record supplies Class Text, and its Chgtype becomes
                                ' the row's ChCType.
                                If CDbl(F.Length(sClass)) > 0 Then
                                    bCheck3 = FindADORecord(0, 1, vChientTable, "MLG003", "ChgCode", "::" & sClass, "", False)
                                    If vChientTable.Count <> 0 Then
                                        sMain_Text = Format(vChientTable(0).Item("chgtext").ToString, "{0}")
                                        sType = Format(vChientTable(0).Item("Chgtype").ToString, "{0}")
                                    End If
                                End If
                                ' The group record supplies the group text through sSub_Text and
                                ' its Chgtype through sTmpCode, which end up in Group Text and
                                ' ChGType.
                                If CDbl(F.Length(sGroup)) > 0 Then
                                    bCheck4 = FindADORecord(0, 1, vGroupTable, "MLG003", "ChgCode", "::" & sGroup, "", False)
                                    If vGroupTable.Count <> 0 Then
                                        sSub_Text = Format(vGroupTable(0).Item("chgtext").ToString, "{0}")
                                        sTmpCode = Format(vGroupTable(0).Item("Chgtype").ToString, "{0}")
                                    End If
                                End If
                                ' sComment1 carries the subgroup record's text into the Subgroup
                                ' Text column.
                                If CDbl(F.Length(sSubgroup)) > 0 Then
                                    bCheck5 = FindADORecord(0, 1, vSubgroupTable, "MLG003", "ChgCode", "::" & sSubgroup, "", False)
                                    If vSubgroupTable.Count <> 0 Then
                                        sComment1 = Format(vSubgroupTable(0).Item("chgtext").ToString, "{0}")
                                    End If
                                End If
                            End If
                            oCreateutField3.SetSQLFields("Chanum", sMain_Code, 1)
                            oCreateutField3.SetSQLFields("Class", sClass, 1)
                            oCreateutField3.SetSQLFields("Class Text", sMain_Text, 1)
                            oCreateutField3.SetSQLFields("Group", sGroup, 1)
                            oCreateutField3.SetSQLFields("Group Text", sSub_Text, 1)
                            oCreateutField3.SetSQLFields("Subgroup", sSubgroup, 1)
                            oCreateutField3.SetSQLFields("Subgroup Text", sComment1, 1)
                            oCreateutField3.SetSQLFields("ChCType", sType, 1)
                            oCreateutField3.SetSQLFields("ChGType", sTmpCode, 1)

                            arrField = Nothing
                            arrField = oCreateutField3.GetSQLFields
                            BLLDF.AddData(1, arrField, "MLGTree")
                        Next dAcc_Code
                    Else
                        ' The tree is rebuilt only if the MLG001 load added at least one row; a
                        ' chart with no rows of Type below 5 and Kind 4 leaves MLGTree empty.
                        Call CheckMLGTreeAndMLG001(0)
                        ' MLG001 is reread after the load. The nested call with 1 clears MLGTree
                        ' again, finds MLG001 non-empty and takes the copying branch instead of
                        ' recursing further.
                        bExistMLG001 = FindADORecord(0, 1, vTable, "MLG001", "", "", "Chanum", False)
                        If vTable.Count > 0 Then
                            Call CheckMLGTreeAndMLG001(1)
                        End If
                    End If
                End If
            ElseIf nTable = 2 Then
                'MLG003: "ChgCode", "Chgtext", "ChgType", "Chgclass", "Chggroup", "Chgsubgroup", "Chgvat", "Chgdepr"
                bExistMLG001_2 = FindADORecord(0, 1, vMainTable1, "MLG003", "", "", "", False)
                ' Like MLG001, MLG003 is loaded only while it has no rows at all.
                If vMainTable1.Count = 0 Then
                    ' Takes rows of Kind 1, 2 or 3 with Type 1 to 4, as opposed to the Kind 4
                    ' accounts copied into MLG001. These are the records the tree build looks up
                    ' by ChgCode.
                    sSQLString = "SELECT * From [Chart of Accounts] WHERE ((([Chart of Accounts].Type) In (1,2,3,4)) AND (([Chart of Accounts].Kind) In (1,2,3))) ORDER BY [Chart of Accounts].Code"
                    vMainTable = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
                    If vMainTable.Count > 0 Then
                        dAcc_Code = 0
                        For dAcc_Code = 0 To vMainTable.Count - 1
                            oCreateutField4 = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                            oCreateutField4.SetSQLFields("ChgCode", vMainTable.Item(dAcc_Code).Item("Code").ToString, 1)
                            oCreateutField4.SetSQLFields("Chgtext", vMainTable.Item(dAcc_Code).Item("Description").ToString, 1)
                            oCreateutField4.SetSQLFields("ChgType", vMainTable.Item(dAcc_Code).Item("Type").ToString, 1)
                            oCreateutField4.SetSQLFields("Chgclass", vMainTable.Item(dAcc_Code).Item("Class").ToString, 1)
                            oCreateutField4.SetSQLFields("Chggroup", vMainTable.Item(dAcc_Code).Item("Group").ToString, 1)
                            oCreateutField4.SetSQLFields("Chgsubgroup", vMainTable.Item(dAcc_Code).Item("Subgroup").ToString, 1)
                            oCreateutField4.SetSQLFields("Chgvat", vMainTable.Item(dAcc_Code).Item("Vat Group Flag").ToString, 3)
                            oCreateutField4.SetSQLFields("Chgdepr", vMainTable.Item(dAcc_Code).Item("Depr Group Flag").ToString, 3)
                            oCreateutField4.SetSQLFields("Date Entered", vMainTable.Item(dAcc_Code).Item("Date Entered").ToString, 2)
                            oCreateutField4.SetSQLFields("Entered By", vMainTable.Item(dAcc_Code).Item("Entered By").ToString, 1)
                            oCreateutField4.SetSQLFields("Date Updated", vMainTable.Item(dAcc_Code).Item("Date Updated").ToString, 2)
                            oCreateutField4.SetSQLFields("Updated By", vMainTable.Item(dAcc_Code).Item("Updated By").ToString, 1)

                            arrField = Nothing
                            arrField = oCreateutField4.GetSQLFields
                            ' Rows are added one at a time. If an error stops the loop part-way,
                            ' the rows already added stay, and the empty check above then keeps
                            ' later calls from adding the rest.
                            BLLDF.AddData(1, arrField, "MLG003")
                        Next dAcc_Code
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
