' Creates a new company: it checks the name, adds a row to MLB001, builds the company database and
' then writes that database's name back into the row. File databases (type 0) become a Jet .mdb
' file. The file is either a copy of template company 2 or 6, emptied of transactions, or a blank
' file whose tables are then created. Other types create a SQL Server database, optionally filled
' from the company chosen in lst through SQL-DMO. LoadCompanies fills that list, and its entry
' format is parsed again in CreateNewDB_SQL. All steps share the BLLDF connection slots, which are
' re-pointed with InitDB as the work moves between master, the source database and the new one.
Imports quanoNex
Imports bradeZo
Imports vallaTro
Imports fennoNex
Imports System.Management.ManagementObject
Imports System.IO
Imports System.Environment
Imports System.Exception

Friend Class frmCreateDatabase

    ''' <summary>
    ''' Set by CopySQLDatabaseData to the source database's table count minus one; no other method
    ''' in this class reads it.
    ''' </summary>
    Dim nCount As Integer
    ''' <summary>
    ''' Full path of the .mdb built by CreateNewDB_Access. UpdateFields, UpdateAltLocation and
    ''' UpdateMLCTF open this file, so it must be set before they run.
    ''' </summary>
    Dim sNewComp As String


    ''' <summary>
    ''' Fills lst with one entry per MLB001 company whose database can be found, ordered by Cpyname.
    ''' For type 0 the database must be a file on disk; for other types it must appear in
    ''' sysdatabases. Any exception ends the method quietly and keeps the entries added so far.
    ''' </summary>
    Public Sub LoadCompanies()

        Dim sTmp As String = ""
        Dim sMivelorPath As String
        Dim bConn As Boolean

        sMivelorPath = ""
        bConn = False

        Try

            ' Type 1 opens slot 2 on master, which the sysdatabases query below relies on. Other
            ' types only need the catalog folder, to resolve relative file names.
            If g_nDatabaseType = 1 Then
                bConn = BLLDF.InitDB(2, Factory, globalvars.g_sServer, "master", globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
            Else
                sMivelorPath = F.GetPath(globalvars.g_sMivelorCatalog)
            End If

            ' Cleared before querying, so a second call rebuilds the list instead of appending to
            ' it.
            Me.lst.Items.Clear()

            Dim sSQL As String
            Dim dvCompany As DataView

            sSQL = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
            sSQL &= "FROM MLB001 "
            sSQL &= "ORDER BY [Cpyname] "

            ' Slot 0 is the connection used for the company table MLB001 throughout this form.
            dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            If dvCompany.Count > 0 Then
                Dim bExists As Boolean
                Dim sCatalog As String

                For i As Integer = 0 To dvCompany.Count - 1
                    sTmp = dvCompany(i)("Cpymdb").ToString()

                    ' A Cpymdb with no drive colon and no leading "\\" or "/" is relative and is prefixed
                    ' with the catalog folder. An empty value fails File.Exists, so that company
                    ' is not listed.
                    If g_nDatabaseType = 0 Then
                        bExists = (sTmp <> "" And
                        InStr(sTmp, ":") = 0 And
                        F.Left$(sTmp, 2) <> "\\" And F.Left$(sTmp, 1) <> "/")
                        If bExists Then sTmp = sMivelorPath & sTmp
                        bExists = File.Exists(sTmp)

                        If bExists Then

                            ' Entry text is the name, 150 spaces, then the number, e.g. "Acme" +
                            ' 150 spaces + "7". CreateNewDB_SQL splits on the same run of spaces
                            ' to get the number back, so the width must match there.
                            sTmp = dvCompany(i)("Cpyname").ToString() & Space(150) & dvCompany(i)("Cpynum").ToString()
                            lst.Items.Add(sTmp)
                        End If
                    Else
                        sTmp = F.GetFilename(sTmp)
                        If sTmp <> "" Then
                            ' Values of four characters or fewer are skipped. Otherwise the last
                            ' four are dropped, e.g. "NT000042.MDB" becomes "NT000042", which
                            ' matches CreateNewDB_SQL storing the database name plus ".MDB" in
                            ' Cpymdb.
                            If sTmp.Length > 4 Then
                                sCatalog = sTmp.Substring(0, sTmp.Length - 4)
                                sSQL = "SELECT [Name] FROM dbo.sysdatabases "
                                ' Apostrophes are doubled so a catalog name containing one still
                                ' forms a valid string literal.
                                sSQL &= "WHERE (([Name]='" & Replace(sCatalog, "'", "''") & "')) "
                                Dim dvDB As DataView = BLLDF.ExecuteDataTable(2, sSQL).DefaultView
                                If dvDB.Count > 0 Then
                                    sTmp = dvCompany(i)("Cpyname").ToString() & Space(150) & dvCompany(i)("Cpynum").ToString()
                                    lst.Items.Add(sTmp)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Browse button. A non-empty chosen folder goes into txt0 with a trailing backslash, because
    ''' CreateNewDB_Access appends the file name straight onto that text.
    ''' </summary>
    Private Sub lkp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click

        Try
            folder.ShowDialog()
            If folder.SelectedPath <> "" Then
                txt0.Text = folder.SelectedPath & "\"
            End If
            folder.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Labels are filled first, then the default folder. Errors are ignored so the form still
    ''' opens.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ShowLabels(Me)

            ShowPath()
            ' The opt2 caption comes from the message table at offset nBase+471.
            opt2.Text = g_Messages.ShowMessage(globalvars.nBase + 471)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the folder shown in txt0. Profile key Nr0 (type 0) or Nr1 (other types) holds a
    ''' company number. A missing key, a missing row, or an empty or relative Cpymdb gives the
    ''' catalog folder; otherwise the folder is derived from the row's own Cpymdb.
    ''' </summary>
    Private Sub ShowPath()

        Dim sTmp As String
        Dim sPath As String
        Dim sCatalog As String

        Try

            If g_nDatabaseType = 0 Then
                sTmp = Trim(profile.ReadProfileString("Default Mango", "Nr0", ""))
            Else
                sTmp = Trim(profile.ReadProfileString("Default Mango", "Nr1", ""))
            End If

            If sTmp <> "" Then
                ' we have a catalog

                globalvars.g_lSelectedCompanyNr = CLng(sTmp)

                Dim sSQL As String
                Dim dvCompany As DataView

                sSQL = "SELECT * FROM MLB001 WHERE Cpynum = " & globalvars.g_lSelectedCompanyNr
                dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

                If dvCompany.Count > 0 Then
                    sTmp = dvCompany(0)("Cpymdb").ToString

                    If InStr(sTmp, ":") = 0 And
                    sTmp <> "" And
                    F.Left$(sTmp, 2) <> "\\" And F.Left$(sTmp, 1) <> "/" Then
                        sCatalog = F.GetPath(globalvars.g_sMivelorCatalog)
                        sPath = sCatalog
                    Else
                        sPath = F.GetPath(sTmp)
                    End If
                Else
                    sCatalog = F.GetPath(globalvars.g_sMivelorCatalog)
                    sPath = sCatalog
                End If
            Else
                ' we don't have a catalog
                sCatalog = F.GetPath(globalvars.g_sMivelorCatalog)
                sPath = sCatalog
            End If

            txt0.Text = sPath

        Catch e As Exception

        End Try

    End Sub

    ''' <summary>
    ''' F4 in the folder box opens the same picker. Unlike the Browse button, only an OK result
    ''' changes txt0.
    ''' </summary>
    Private Sub txt0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt0.KeyDown

        Try
            If e.KeyCode = Keys.F4 Then
                If folder.ShowDialog() = DialogResult.OK Then txt0.Text = folder.SelectedPath & "\"
                folder.Dispose()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' cmd1 is disabled at the start of each create attempt; editing the folder enables it again
    ''' for another try.
    ''' </summary>
    Private Sub txt0_TextChanged(sender As Object, e As EventArgs) Handles txt0.TextChanged
        Try
            cmd1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both buttons and dispatched on the control's name through late binding. cmd0
    ''' clears the selected company and closes. cmd1 closes only when creation reports success, so a
    ''' failed attempt leaves the form open. The cursor is restored in Finally whatever happens.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case sender.name
                Case "cmd0"
                    globalvars.g_lSelectedCompanyNr = 0
                    Me.Close()
                Case "cmd1"
                    ' This is the only call of CreateNewDB, and it always passes False, so the
                    ' table-clearing branches of both creators run.
                    If CreateNewDB(False) Then Me.Close()
            End Select
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Validates the name first. Type 1 goes to the SQL Server path and every other type to the
    ''' file path. A validation failure or exception returns False.
    ''' </summary>
    Private Function CreateNewDB(ByVal bWhatInclude As Boolean) As Boolean

        Try

            If ValidateData() Then
                Select Case g_nDatabaseType
                    Case 1
                        Return CreateNewDB_SQL(bWhatInclude)
                    Case Else
                        Return CreateNewDB_Access(bWhatInclude)
                End Select
            End If

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Adds the MLB001 row and picks a file name. It then produces the .mdb: a copy of the template
    ''' company's file when one is chosen and exists, otherwise a blank database with its tables
    ''' created. Finally it stores the full path in the row. Returns True only on reaching the end;
    ''' the GoTo and Catch exits return False.
    ''' </summary>
    Private Function CreateNewDB_Access(ByVal bWhatInclude As Boolean) As Boolean

        Dim sDatabasePath As String
        Dim sSQL As String
        Dim oNewCatalog As ADOX.Catalog
        Dim dSource As Double
        Dim dvCompany As DataView = Nothing
        Dim nCounter As Integer
        Dim ctField As CreateutField = Nothing
        Dim nNumber As Long = 0
        Dim sGetPath As String
        Dim sCatalogPath As String
        Dim sNewCatalog As String
        Dim sSourceFile As String = ""

        Try
            cmd1.Focus()

            Beep()
            ' Disabled so a second click cannot start another creation while this one runs;
            ' txt0_TextChanged enables it again.
            cmd1.Enabled = False

            ' open new database
            If txt0.Text <> "" Then
                ' The file name is appended directly to this text, so the folder must end with a
                ' path separator.
                sDatabasePath = txt0.Text.ToString().Trim()
            Else
                sDatabasePath = F.GetPath(globalvars.g_sMivelorCatalog)
            End If

            dSource = 66000 ' set it higher than 44032

            ' Only a path with a drive colon changes the current drive. The current directory is
            ' changed afterwards in every case.
            If InStr(sDatabasePath, ":") > 0 Then ChDrive(sDatabasePath)
            ChDir(F.GetPath1(sDatabasePath))

            ' Template choice: opt0 selects company 2, opt1 selects company 6, and neither gives
            ' 0, meaning a blank database.
            If opt0.Checked Then
                nNumber = 2
            ElseIf opt1.Checked Then
                nNumber = 6
            Else
                nNumber = 0
            End If

            ' A failing template lookup is caught here. sSourceFile then stays empty, so creation
            ' falls through to a blank database instead of aborting.
            Try
                If nNumber <> 0 Then
                    sSQL = "SELECT * FROM MLB001 WHERE Cpynum = " & nNumber
                    dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                    If dvCompany.Count > 0 Then
                        sSourceFile = dvCompany(0)("Cpymdb").ToString()
                        ' A Cpymdb with no colon and no leading "\\" or "/" is resolved against
                        ' the catalog folder, as in LoadCompanies.
                        If InStr(sSourceFile, ":") = 0 And sSourceFile <> "" And F.Left$(sSourceFile, 2) <> "\\" And F.Left$(sSourceFile, 1) <> "/" Then
                            sGetPath = F.GetPath(globalvars.g_sMivelorCatalog)
                            sSourceFile = sGetPath & sSourceFile
                        End If
                    End If

                    If sSourceFile <> "" Then
                        ' Dir returns an empty result for a missing file, so a missing template
                        ' file also leads to a blank database.
                        If Dir(sSourceFile) = "" Then
                            sSourceFile = ""
                        Else
                            dSource = FileLen(sSourceFile)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' set working and destination variables
            ctField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
            ' Only Cpyname is supplied. The company number is read back after the insert.
            ctField.SetSQLFields("Cpyname", txt1.Text.ToString().Trim(), 1)

            arrField = Nothing
            arrField = ctField.GetSQLFields()
            BLLDF.AddData(0, arrField, "MLB001")

            sSQL = "SELECT * FROM MLB001 ORDER BY Cpynum "
            dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            If dvCompany.Count > 0 Then
                ' The row with the highest Cpynum is taken as the one just added. Its number
                ' becomes the selected company and is used for the final update of the row.
                nNumber = CLng(Val(dvCompany(dvCompany.Count - 1)("Cpynum").ToString()))
                globalvars.g_lSelectedCompanyNr = CShort(nNumber)
            End If

            sCatalogPath = Format(nNumber, "")

            If txt1.Text.ToString().Trim() <> "" Then
                ' Spaces in the name become underscores, e.g. "My Firm" gives the file
                ' "My_Firm.MDB".
                sCatalogPath = Replace(txt1.Text.ToString().Trim(), " ", "_")
            Else
                ' Worked example for number text "42": Len-1 is 1, so the name is "NT" &
                ' Right("00000042", 6) = "NT000042". Seven digits such as "1234567" give
                ' "N1234567"; longer text is left as is.
                Select Case Len(sCatalogPath) - 1
                    Case 0, 1, 2, 3, 4, 5
                        sCatalogPath = "NT" & F.Right$(("000000" & sCatalogPath), 6)
                    Case 6
                        sCatalogPath = "N" & sCatalogPath
                End Select
            End If

            sCatalogPath = sCatalogPath & ".MDB"
            sNewCatalog = sDatabasePath & sCatalogPath
            sNewComp = sNewCatalog
            ' An existing file with the same name is deleted first. If deletion fails, the error
            ' is ignored and the later create or copy meets the existing file.
            If Dir(sNewCatalog) <> "" Then
                Try
                    Kill(sNewCatalog)
                Catch ex As Exception
                End Try
            End If

            If sSourceFile = "" Then

                ' create new database
                sCatalogPath = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sNewCatalog & ";"

                oNewCatalog = New ADOX.Catalog
                ' ADOX Catalog.Create with a Jet 4.0 connection string creates an empty .mdb at
                ' sNewCatalog.
                oNewCatalog.Create(sCatalogPath)

                If Err().Number <> 0 Then
                    GoTo NewDBError
                End If

                ' Slot 1 now points at the new file, and the table objects created below are given
                ' BLLDF in that state.
                BLLDF.InitDB(1, Factory, globalvars.g_sServer, sNewCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                Dim ctA As New ctAdmin(g_nDatabaseType, BLLDF)
                ctA.CreateTable(2, 4, 1)

                Dim ctAR As Object = New bradeZo.ctAR(g_nDatabaseType, BLLDF)
                ' The AR, AP and salary table sets are checked in that order. The first False
                ' leaves the function returning False, without the MLB001 update.
                Dim bReturn As Boolean = CheckCompanyTablesMango(globalvarsAR.AR_NUM_TABLES_ML, ctAR)
                If Not bReturn Then GoTo NewDBError

                Dim ctAP As Object = New bradeZo.ctAP(g_nDatabaseType, BLLDF)
                bReturn = CheckCompanyTablesMango(globalVarsAP.AP_NUM_TABLES_ML, ctAP)
                If Not bReturn Then GoTo NewDBError

                Dim ctSAL As Object = New bradeZo.ctSalary(g_nDatabaseType, BLLDF)
                bReturn = CheckCompanyTablesMango(g_GlobalVarsSAL.SAL_NUM_TABLES_ML, ctSAL)
                If Not bReturn Then GoTo NewDBError

            Else

                ' The template file is copied whole, then trimmed below when bWhatInclude is
                ' False.
                FileCopy(sSourceFile, sNewCatalog)
                If Not Err().Number = 0 Then
                    Beep()
                    MsgBox(Err().Description, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                    GoTo Finished
                End If

                If bWhatInclude = False Then
                    ' Holds 37 table names. Each is passed to DeleteTable on slot 1; three header
                    ' tables are dropped afterwards, and stock quantities are reset.
                    Dim arrSource(36) As String

                    arrSource(0) = "VESR Payments"
                    arrSource(1) = "VESR Header"
                    arrSource(2) = "VESR Details"
                    arrSource(3) = "MLO002"
                    arrSource(4) = "MLO003"
                    arrSource(5) = "MLO004"
                    arrSource(6) = "Order Pointer"
                    arrSource(7) = "Order History"
                    arrSource(8) = "BESR Records"
                    arrSource(9) = "Invoices"
                    arrSource(10) = "MLI002"
                    arrSource(11) = "MLI003"
                    arrSource(12) = "MLI004"
                    arrSource(13) = "Annual Table"
                    arrSource(14) = "H Transaction Details"
                    arrSource(15) = "Summary Details"
                    arrSource(16) = "Transaction Details"
                    arrSource(17) = "Deliveries"
                    arrSource(18) = "Delivery Details"
                    arrSource(19) = "MLO002A"
                    arrSource(20) = "MLO003A"
                    arrSource(21) = "Single Invoice"
                    arrSource(22) = "Single Invoice Details"
                    arrSource(23) = "Salary Headers"
                    arrSource(24) = "Booked Payments"
                    arrSource(25) = "PO Deliveries"
                    arrSource(26) = "PO Delivery Details"
                    arrSource(27) = "PW Header"
                    arrSource(28) = "PW Details"
                    arrSource(29) = "SplitSchedule"
                    arrSource(30) = "Akonto"
                    arrSource(31) = "MLG005"
                    arrSource(32) = "MLG005T"
                    arrSource(33) = "MLG010"
                    arrSource(34) = "MLD005"
                    arrSource(35) = "MLK005"
                    arrSource(36) = "MLG000"

                    sCatalogPath = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sNewCatalog & ";"

                    ' Must run before the DeleteTable calls so that slot 1 addresses the copy, not
                    ' the template file.
                    BLLDF.InitDB(1, Factory, globalvars.g_sServer, sNewCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

                    For nCounter = 0 To UBound(arrSource)
                        BLLDF.DeleteTable(1, "[" & arrSource(nCounter) & "]")
                    Next nCounter

                    BLLDF.ExecuteSQL(1, "DROP TABLE [H Transaction Header];")
                    BLLDF.ExecuteSQL(1, "DROP TABLE [Summary Header];")
                    BLLDF.ExecuteSQL(1, "DROP TABLE [Transaction Header];")

                    arrSource = Nothing


                    Dim bCalls As Boolean
                    ' Each helper opens its own DatabaseFunctionBL on sNewComp using g_sUserName
                    ' rather than g_sLoginName. Their return values do not change the outcome.
                    bCalls = UpdateFields()
                    bCalls = UpdateAltLocation()
                    bCalls = UpdateMLCTF()
                End If


            End If

            ' nNumber now holds the new company's number. Its Cpymdb gets the full file path and
            ' Cpyvatrefund is set to 1.
            sSQL = "SELECT * FROM MLB001 WHERE Cpynum = " & nNumber
            dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            If dvCompany.Count > 0 Then
                sSQL = "UPDATE MLB001 SET Cpymdb = '" & Replace(sNewComp, "'", "''") & "', Cpyvatrefund = 1 WHERE Cpynum = " & nNumber
                BLLDF.ExecuteSQL(0, sSQL)
            End If

            CreateNewDB_Access = True
            Exit Function

' Reached by GoTo after a failed creation or table check. The return value stays False.
NewDBError:
            Exit Function

        Catch e As Exception

        End Try
' Reached after the copy-failure message, and also when the Catch ends; the return value stays
' False.
Finished:

    End Function


    ''' <summary>
    ''' Sets Text to '0' on the MLCTF rows coded SALDTE and SALCTR in the new file. Returns True
    ''' when both statements finish without an exception.
    ''' </summary>
    Private Function UpdateMLCTF() As Boolean
        Dim blldf As DatabaseFunctionBL = New DatabaseFunctionBL(g_nDatabaseType)
        Dim sConnection As String
        Try
            sConnection = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sNewComp & ";"
            blldf.InitDB(1, Factory, globalvars.g_sServer, sNewComp, globalvars.g_sUserName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
            Dim sSQL As String
            sSQL = "UPDATE MLCTF SET MLCTF.[Text] = '0' "
            sSQL &= "WHERE (([MLCTF].[Code]='SALDTE')); "
            blldf.ExecuteSQL(1, sSQL)
            sSQL = "UPDATE MLCTF SET MLCTF.[Text] = '0' "
            sSQL &= "WHERE (([MLCTF].[Code]='SALCTR')); "
            blldf.ExecuteSQL(1, sSQL)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sets Quantity to 0 on every row of Alternate Location in the new file. An exception returns
    ''' False.
    ''' </summary>
    Private Function UpdateAltLocation() As Boolean

        Dim blldf As DatabaseFunctionBL = New DatabaseFunctionBL(g_nDatabaseType)
        Dim sConnection As String
        Try
            sConnection = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sNewComp & ";"
            blldf.InitDB(1, Factory, globalvars.g_sServer, sNewComp, globalvars.g_sUserName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

            Dim sSQL As String
            sSQL = "UPDATE [Alternate Location] SET [Alternate Location].[Quantity] = 0; "
            blldf.ExecuteSQL(1, sSQL)

            If Err().Number = 0 Then
                UpdateAltLocation = True
            Else
                UpdateAltLocation = False
            End If
            blldf = Nothing
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sets the five quantity columns to 0 on every MLI001 row in the new file, keeping the rows
    ''' themselves. An exception returns False.
    ''' </summary>
    Private Function UpdateFields() As Boolean
        Dim blldf As DatabaseFunctionBL = New DatabaseFunctionBL(g_nDatabaseType)
        Dim sConnection As String
        Try
            sConnection = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & sNewComp & ";"
            blldf.InitDB(1, Factory, globalvars.g_sServer, sNewComp, globalvars.g_sUserName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

            Dim sSQL As String
            sSQL = "UPDATE MLI001 SET MLI001.Artqtyonhand = 0, "
            sSQL &= "MLI001.Artqtyonorder = 0, MLI001.Artqtylastcou = 0, "
            sSQL &= "MLI001.Artqtyfreeze = 0, MLI001.Artdispqty = 0;"
            blldf.ExecuteSQL(1, sSQL)
            If Err().Number = 0 Then
                UpdateFields = True
            Else
                UpdateFields = False
            End If
            blldf = Nothing
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Asks for confirmation, then adds the MLB001 row and finds an unused database name derived
    ''' from the new number. It creates that database and prepares logins, and optionally fills it
    ''' from the company chosen in lst. It stores the name plus ".MDB" in the row and returns True
    ''' after the success message. Finally returns slot 1 to master on every exit.
    ''' </summary>
    Private Function CreateNewDB_SQL(ByVal bWhatInclude As Boolean) As Boolean

        Dim bContinue As Boolean
        Dim sSQL As String
        Dim bSuccessfully As Boolean
        Dim bRouted As Boolean
        Dim dvCompany As DataView
        Dim nSourceCompNr As Long
        Dim nDestNr As Long
        Dim ctField As CreateutField = Nothing
        Dim sName As String
        Dim sSourcePath As String = ""
        Dim sCounter As String = ""

        Dim sCpyName As String
        Dim sCpyMdb As String
        Dim sTempMdb As String = ""

        Try

            cmd1.Focus()

            Beep()

            sName = g_Messages.ShowMessage(55)
            If MsgBox(sName, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, globalvars.g_sAppTitle) = MsgBoxResult.Yes Then
                cmd1.Enabled = False

                ' A selection in lst means the new database is filled from that company; no
                ' selection leaves it empty.
                bContinue = (lst.SelectedIndex > -1)

                ' set working and destination variables
                sCpyName = Trim(txt1.Text)
                ctField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                ctField.SetSQLFields("Cpyname", sCpyName, 1)

                arrField = Nothing
                arrField = ctField.GetSQLFields()
                BLLDF.AddData(0, arrField, "MLB001")

                If Err().Number <> 0 Then
                    sName = g_Messages.ShowMessage(311, Err().Number, Err().Description)
                    MsgBox(sName, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End If

                sSQL = "SELECT * FROM MLB001 ORDER BY Cpynum "
                dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                ' As on the file path, the highest Cpynum is taken as the row just inserted.
                nSourceCompNr = Val(dvCompany(dvCompany.Count - 1)("Cpynum").ToString)

                sCpyMdb = Format(nSourceCompNr, "")

                ' Same naming rule as the file path: 42 gives "NT000042" and 1234567 gives
                ' "N1234567".
                Select Case Len(sCpyMdb) - 1
                    Case 6
                        sCpyMdb = "N" & sCpyMdb
                    Case 0, 1, 2, 3, 4, 5
                        sCpyMdb = "NT" & F.Right$(("000000" & sCpyMdb), 6)
                End Select

                sSourcePath = sCpyMdb

NextName:
                ' Checked through slot 2. If "NT000042" exists, "NT000042A" is tried next. If that
                ' exists too, sCounter becomes CStr(Asc("A")+1) = "66", giving "NT00004266". The
                ' loop stops at the first name not found.
                bSuccessfully = BLLDF.TableExists(2, sCpyMdb)
                If bSuccessfully Then
                    If Len(sCounter) = 0 Then
                        sCounter = "A"
                    Else
                        sCounter = CStr(Asc(sCounter) + 1)
                    End If
                    sCpyMdb = sSourcePath & sCounter
                Else
                    GoTo NewCatalog
                End If
                GoTo NextName

NewCatalog:
                ' not exist - create
                sSourcePath = sCpyMdb
                ' The ".MDB" suffix is added only to the value stored in Cpymdb; LoadCompanies
                ' strips those four characters again.
                sCpyMdb = sSourcePath & ".MDB"
                ' sSourcePath holds only "N" or "NT" plus digits and the loop's counter, so the
                ' database name needs no brackets.
                sSQL = "CREATE DATABASE " & sSourcePath
                BLLDF.ExecuteSQL(2, sSQL)
                If Err().Number <> 0 Then
                    sName = g_Messages.ShowMessage(311, Err().Number, Err().Description)
                    MsgBox(sName, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End If

                ' only when necessary
                bSuccessfully = BLLDF.InitDB(1, Factory, globalvars.g_sServer, sSourcePath, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                If bSuccessfully Then
                    bRouted = PrepareSQLServerLogins()
                End If

                ' if copying of all company data check the box and just copy all other tables
                If bContinue Then

                    ' The selected entry's number is the text after the 150-space separator. The
                    ' loop finds the entry with that number and takes its name part, which
                    ' CopySQLDatabaseData uses to find the source row by Cpyname.
                    Dim sConn() As String = Split(lst.SelectedItem.ToString(), Space(150))
                    nDestNr = Val(sConn(1).ToString())

                    For i As Integer = 0 To lst.Items.Count - 1
                        sConn = Split(lst.Items(i).ToString(), Space(150))

                        If Val(sConn(1).ToString()) = nDestNr Then
                            sTempMdb = sConn(0).ToString()
                            Exit For
                        End If
                    Next i

                    If Len(sTempMdb) > 0 Then
                        ' the catalog for the selected sourcecompany nnumber
                        CopySQLDatabaseData(sTempMdb, sSourcePath)
                        ' Makes sure slot 1 addresses the new database before the tables are
                        ' dropped.
                        BLLDF.InitDB(1, Factory, globalvars.g_sServer, sSourcePath, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                        If Not bWhatInclude Then
                            ' Same trimming as the file path, except that the tables are dropped
                            ' rather than emptied. The quantity resets afterwards repeat the
                            ' statements of UpdateFields, UpdateAltLocation and UpdateMLCTF on
                            ' slot 1.
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLG005]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLG005T]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLG010]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLD005]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [VESR Payments]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [VESR Header]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [VESR Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLO002]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLO003]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLO004]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Order Pointer]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Order History]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [BESR Records]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Invoices]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLK005]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLI002]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLI003]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLI004]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLG000]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Annual Table]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Summary Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Deliveries]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Delivery Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLO002A]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [MLO003A]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Single Invoice]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Single Invoice Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Salary Headers]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Booked Payments]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [PO Deliveries]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [PO Delivery Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [PW Header]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [PW Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [SplitSchedule]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [H Transaction Header]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [H Transaction Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Summary Header]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Transaction Header]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Transaction Details]")
                            BLLDF.ExecuteSQL(1, "DROP TABLE [Akonto]")
                            sSQL = "UPDATE MLI001 SET MLI001.Artqtyonhand = 0, MLI001.Artqtyonorder = 0, MLI001.Artqtylastcou = 0, MLI001.Artqtyfreeze = 0, MLI001.Artdispqty = 0;"
                            BLLDF.ExecuteSQL(1, sSQL)
                            sSQL = "UPDATE [Alternate Location] SET [Alternate Location].[Quantity] = 0; "
                            BLLDF.ExecuteSQL(1, sSQL)
                            sSQL = "UPDATE MLCTF SET MLCTF.[Text] = '0' WHERE (([MLCTF].[Code]='SALDTE')); "
                            BLLDF.ExecuteSQL(1, sSQL)
                            sSQL = "UPDATE MLCTF SET MLCTF.[Text] = '0' WHERE (([MLCTF].[Code]='SALCTR')); "
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    End If
                End If

                ' where condition
                sSQL = "Cpynum=" & nSourceCompNr

                ' update the record
                sSQL = "SELECT * FROM MLB001 WHERE Cpynum = " & nSourceCompNr
                dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

                If dvCompany.Count > 0 Then
                    ctField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    ctField.SetSQLFields("Cpymdb", sCpyMdb, 1)
                    ctField.SetSQLFields("Cpyvatrefund", CStr(1), 1)
                    arrField = Nothing
                    arrField = ctField.GetSQLFields()

                    arrWhere = Nothing
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Cpynum"
                    ' The condition is stored as operator and number, e.g. " = 42" for company 42,
                    ' under the column name Cpynum.
                    arrWhere(0).Value = " = " & nSourceCompNr & ""

                    BLLDF.UpdateData(0, arrField, "MLB001", arrWhere)
                End If

                sName = g_Messages.ShowMessage(312, sCpyName, sSourcePath)
                Beep()

                MsgBox(sName, MsgBoxStyle.Information, Me.Text)
                CreateNewDB_SQL = True

            End If
        Catch e As Exception
        Finally
            ' Runs on every exit, including the early Exit Function after an error message, and
            ' leaves slot 1 on master.
            bSuccessfully = BLLDF.InitDB(1, Factory, globalvars.g_sServer, "master", globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
        End Try

    End Function

    ''' <summary>
    ''' sSourceFile is a company name and sWhatCatalog the target database name. The method connects
    ''' through SQL-DMO and finds the source database via MLB001, then runs a DMO Transfer of schema
    ''' objects. For each source table it then runs the table, constraint and index scripts against
    ''' the target and copies the rows with a cross-database INSERT…SELECT. Errors are shown and
    ''' rethrown, and Timer1 is disabled in every case.
    ''' </summary>
    Private Sub CopySQLDatabaseData(ByVal sSourceFile As String, ByVal sWhatCatalog As String)
        Dim srvTarget As SQLDMO.SQLServer2 = New SQLDMO.SQLServer2
        Dim copyTrans As SQLDMO.Transfer2 = New SQLDMO.Transfer2
        Dim dbSource As SQLDMO.Database2 = New SQLDMO.Database2

        Try

            If srvTarget Is Nothing Then
                srvTarget = New SQLDMO.SQLServer2
            End If

            If copyTrans Is Nothing Then
                copyTrans = New SQLDMO.Transfer2
            End If

            srvTarget.DisConnect()

            ' transfer data from another source file to this file
            Dim sSource As String = UCase(profile.ReadProfileString("mivelor Database Settings", "Server", ""))
            Dim sInsertStatement As String
            Dim sScript As String
            Dim sSyntax As String
            Dim sSyntax2 As String
            Dim dvCompany As DataView
            Dim dt As DataTable
            Dim sSQL As String
            Dim sCatalog As String

            If Len(sSource) = 0 Then sSource = "(local)" ' default instance 
            ' Standard login uses SQL Server credentials. Otherwise LoginSecure selects integrated
            ' security, although the name and password are still passed to Connect.
            If globalVarsGL.g_bStandardLogin Then
                srvTarget.LoginSecure = False
            Else
                srvTarget.LoginSecure = True
            End If
            srvTarget.Connect(sSource, globalvars.g_sLoginName, globalvars.g_sPassword)
            If Err().Number <> 0 Then Exit Sub

            ' set the catalog for company
            sSQL = "SELECT * FROM MLB001 WHERE Cpyname = '" & Replace(sSourceFile, "'", "''") & "' ORDER BY Cpynum "
            dvCompany = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
            ' Takes the first row with that name by Cpynum and removes ".MDB" from its Cpymdb,
            ' e.g. "NT000007.MDB" gives "NT000007". If no row is found, dvCompany(0) throws and
            ' the Catch handles it.
            sCatalog = dvCompany(0)("Cpymdb").ToString()
            If F.Right$(sCatalog, 3).ToUpper = "MDB" Then
                sCatalog = sCatalog.Replace(".MDB", "")
            End If
            dbSource = srvTarget.Databases.Item(sCatalog)
            nCount = dbSource.Tables.Count - 1

            ' The transfer targets the same server and copies schema, defaults, functions, rules,
            ' procedures and user types, dropping existing target objects first.
            With copyTrans
                .DestDatabase = sWhatCatalog
                .DestServer = sSource
                If globalVarsGL.g_bStandardLogin Then
                    .DestLogin = globalvars.g_sLoginName
                    .DestPassword = globalvars.g_sPassword
                Else
                    .DestUseTrustedConnection = True
                End If
                .CopySchema = True
                .CopyAllDefaults = True
                .CopyAllFunctions = True
                .CopyAllRules = True
                .CopyAllStoredProcedures = True
                .CopyAllUserDefinedDatatypes = True
                .DropDestObjectsFirst = True
                .ScriptType = SQLDMO.SQLDMO_SCRIPT_TYPE.SQLDMOScript_Default
                .Script2Type = SQLDMO.SQLDMO_SCRIPT2_TYPE.SQLDMOScript2_Default
            End With

            dbSource.Transfer(copyTrans)

            ' Slot 1 is pointed at the source database before the column schema is read.
            BLLDF.InitDB(1, Factory, globalvars.g_sServer, sCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

            Dim dcType As DbCompanyHelperDA
            Dim connNew As System.Data.Common.DbConnection = Nothing

            dcType = New DbCompanyHelperDA
            connNew = System.Data.Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection()
            connNew.ConnectionString = dcType.ConnectionString

            connNew.Open()
            ' The column schema is read once and filtered per table below to build each column
            ' list.
            dt = connNew.GetSchema("Columns")

            ' Slot 1 then moves to the target, where the scripted CREATE, ALTER and index
            ' statements run.
            BLLDF.InitDB(1, Factory, globalvars.g_sServer, sWhatCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

            For Each curTable As SQLDMO.Table2 In dbSource.Tables
                ' Three scripts are taken per table: the definition, its DRI constraints and its
                ' indexes.
                sSyntax = Trim(dbSource.Tables.Item(curTable.Name).Script(SQLDMO.SQLDMO_SCRIPT_TYPE.SQLDMOScript_Default))
                sSyntax2 = Trim(dbSource.Tables.Item(curTable.Name).Script(SQLDMO.SQLDMO_SCRIPT_TYPE.SQLDMOScript_DRI_All))
                sInsertStatement = Trim(dbSource.Tables.Item(curTable.Name).Script(SQLDMO.SQLDMO_SCRIPT_TYPE.SQLDMOScript_Indexes))

                ' The text GO is removed so the script can be sent as one ExecuteSQL command.
                If sSyntax.Contains("GO") Then sSyntax = sSyntax.Replace("GO", "")
                If Len(sSyntax.Trim) > 0 Then
                    sSyntax = sSyntax.Insert(F.Length("CREATE TABLE"), " dbo.")
                    Dim strArr() As String = Split(sSyntax, vbCrLf)
                    sScript = ""
                    For i As Integer = 0 To strArr.Length - 1
                        ' A line containing COLLATE is cut to its first nPos characters, where
                        ' nPos is where COLLATE starts in the trimmed line, and a comma is added.
                        ' The lines are then joined with no separator.
                        Dim nPos As Short = InStr(strArr(i).Trim.ToString, "COLLATE")
                        If nPos > 0 Then
                            strArr(i) = Mid(strArr(i).ToString, 1, nPos) & ","
                        End If

                        sScript &= strArr(i).Trim.ToString
                    Next i

                    If Len(sScript) <= 0 Then
                        sScript = sSyntax
                    End If
                    BLLDF.ExecuteSQL(1, sScript)
                End If

                If sSyntax2.Contains("GO") Then sSyntax2 = sSyntax2.Replace("GO", "")
                If Len(sSyntax2.Trim) > 0 Then
                    sSyntax2 = sSyntax2.Insert(F.Length("ALTER TABLE"), " dbo.")
                    BLLDF.ExecuteSQL(1, sSyntax2)
                End If

                If sInsertStatement.Contains("GO") Then sInsertStatement = sInsertStatement.Replace("GO", "")
                If Len(sInsertStatement.Trim) > 0 Then
                    Dim arrSyntax() As String = Split(sInsertStatement, vbCrLf)
                    For i As Integer = 0 To arrSyntax.Length - 1
                        If F.Length(arrSyntax(i).ToString().Trim) > 0 Then
                            sScript = arrSyntax(i).ToString().Trim
                            ' This local nCount hides the form field of the same name. The schema
                            ' prefix is inserted right after the first " ON " that InStr finds, so
                            ' an "ON" inside NONCLUSTERED or the index name is passed over.
                            Dim nCount As Short = InStr(sScript, " ON ")
                            sScript = sScript.Insert(nCount + 3, " dbo.")
                            BLLDF.ExecuteSQL(1, sScript)
                        End If
                    Next i
                End If

                ' IDENTITY_INSERT ON lets the insert carry the source identity values. SQL Server
                ' requires an explicit column list for that, which GetColumns supplies. Slot 2 is
                ' used because the statements name both databases in full.
                BLLDF.ExecuteSQL(2, "SET IDENTITY_INSERT [" & sWhatCatalog & "].dbo.[" & curTable.Name & "] ON")
                Dim sColumns As String = GetColumns(dt.Select("TABLE_NAME = '" & Replace(curTable.Name, "'", "''") & "'"))
                ' Example: a table Items with columns ID and Name gives INSERT INTO
                ' [target].dbo.[Items]([ID],[Name]) SELECT [ID],[Name] FROM [source].dbo.[Items].
                sSQL = "INSERT INTO [" & sWhatCatalog & "].dbo.[" & curTable.Name & "](" & sColumns & ") SELECT " & sColumns & " FROM [" & sCatalog & "].dbo.[" & curTable.Name & "]"
                BLLDF.ExecuteSQL(2, sSQL)
                ' Turned OFF again because SQL Server allows only one table per session to have
                ' IDENTITY_INSERT on at a time.
                BLLDF.ExecuteSQL(2, "SET IDENTITY_INSERT [" & sWhatCatalog & "].dbo.[" & curTable.Name & "] OFF")
            Next

            copyTrans = Nothing
            dbSource = Nothing
            srvTarget = Nothing

        Catch e As Exception
            ' Shown here and passed on, so the caller does not report the copy as done.
            MsgBox(Err().Description, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
            Throw
        Finally
            Timer1.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Joins each row's COLUMN_NAME in square brackets with commas, in row order; rows ID and Name
    ''' give "[ID],[Name]". No rows gives an empty result, and an exception returns whatever was
    ''' built so far.
    ''' </summary>
    Private Function GetColumns(ByVal dt As DataRow()) As String
        Dim sReturnColumns As String = ""
        Try

            For i As Integer = 0 To dt.Length - 1
                If Len(sReturnColumns) > 0 Then sReturnColumns &= ","
                sReturnColumns &= "[" & dt(i)("COLUMN_NAME").ToString & "]"
            Next

            Return sReturnColumns

        Catch ex As Exception
            Return sReturnColumns
        End Try
    End Function

    ''' <summary>
    ''' The name is the only check. Returns False when it fails or throws.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Try

            If Not ValidateName() Then Exit Function

            Return True

        Catch e As Exception

        End Try

    End Function

    ''' <summary>
    ''' The trimmed txt1 text must be non-empty and must differ from every Cpyname in MLB001. An
    ''' empty name shows message 682 and a duplicate shows message nBase+148; both return False with
    ''' focus back on txt1.
    ''' </summary>
    Private Function ValidateName() As Boolean

        Dim sTmp As String
        Dim sSQL As String
        Dim dv As DataView
        Dim nCounter As Integer

        Try

            sTmp = Trim(txt1.Text)
            If sTmp = "" Then
                Beep()

                sSQL = g_Messages.ShowMessage(682)
                MsgBox(sSQL, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                txt1.Focus()
                Exit Function
            End If

            dv = New DataView

            sSQL = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
            sSQL &= "FROM MLB001 "
            sSQL &= "ORDER BY [Cpyname] "

            dv = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

            If dv.Count > 0 Then
                For nCounter = 0 To dv.Count - 1
                    If sTmp = Format(dv(nCounter)("Cpyname").ToString(), "") Then
                        sTmp = g_Messages.ShowMessage(globalvars.nBase + 148)
                        Beep()

                        MsgBox(sTmp, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                        txt1.Focus()
                        Exit Function
                    End If
                Next nCounter
            End If

            Return True

        Catch e As Exception

        End Try

    End Function

End Class
