' Each test first calls Start, which builds the run folder and opens the company "Test AG" only
' once, then does its checks inside OnUi on the program's UI thread. The tests share that company
' and its catalog, so every test that adds users, rights, CTF rows or report paths removes or
' restores them in Finally. Dialogs the job opens are answered through the fixture's Answers by
' form name. Other dialogs are closed, so each answer must leave its dialog closed or the job
' times out.
Imports System.IO
Imports cymerix
Imports Xunit

Public Class StartTests

    ' Start path: demo, main catalog, new company created and opened, frmMain with frmRecording.
    <Fact>
    Public Sub NewCompanyOpensToRecording()
        Start()
        OnUi(Sub()
                 Dim g = modDeclares.globalvars
                 Assert.True(g.bDemoFlag)
                 ' Slot 0 is the main catalog, where the start registered the new company; Rows(0)
                 ' throws if no row was written.
                 Dim row As DataRow = modDeclares.BLLDF.ExecuteDataTable(0, "SELECT * FROM MLB001 WHERE Cpyname = 'Test AG'").Rows(0)
                 Dim sFile As String = Path.Combine(Folder, "data", "Test_AG.MDB")
                 Assert.Equal(sFile, row("Cpymdb").ToString())
                 ' The company number stored in the catalog must be the one the program now works
                 ' with.
                 Assert.Equal(CLng(row("Cpynum")), g.g_lCompanyNr)
                 Assert.Equal(sFile, g.g_sCompanyCatalog)
                 ' ctAdmin, ctAR and ctGL tables in the company; the temporary copy of the catalog.
                 For Each sTable As String In {"MLCTF", "MLB002", "MLG000", "MLG001"}
                     ' Slot 1 is the open company's file.
                     Assert.True(modDeclares.BLLDF.TableExists(1, sTable), sTable)
                 Next
                 Assert.True(File.Exists(g.g_sTempDB))
                 ' frmNewYear wrote the first year; then frmRecording opened inside frmMain.
                 Assert.Equal("2026", modDeclares.BLLDF.ExecuteDataTable(1, "SELECT AccYear FROM MLG000").Rows(0)(0).ToString())
                 Assert.True(RecordingInMain)
             End Sub)
    End Sub

    ' Users of the company (MLB002/MLB003) with module rights in MLB005 must log in; a wrong
    ' password is refused and the dialog stays open.
    <Fact>
    Public Sub LoginRefusesWrongPassword()
        Start()
        OnUi(Sub()
                 Dim g = modDeclares.globalvars
                 Dim db = modDeclares.BLLDF
                 ' SelectCompany points slot 2 at the company before CheckLogin.
                 db.InitDB(2, modDeclares.Factory, g.g_sServer, g.g_sCompanyCatalog, g.g_sLoginName, g.g_sPassword, g.g_bWindowsAuthentication)
                 ' With no rights rows and no users yet, CheckLogin for module 7 answers -2
                 ' without showing the login dialog.
                 Assert.Equal(-2L, CheckLogin(g.g_lCompanyNr, g.g_sCompanyName, 7))
                 Try
                     ' The table is made here and dropped again in Finally, so later tests start
                     ' without module rights.
                     Assert.True(New bradeZo.ctAdmin(0, db).CreateTable(1, 3, 0))
                     db.ExecuteSQL(0, "INSERT INTO MLB005 (AcrProCode, AcrModNr, AcrRead, AcrWrite) VALUES ('7.11.00.000', 7, 1, 1)")
                     ' The password is stored from "SECRET" but typed below as "secret", so the
                     ' test expects the login to accept the other case.
                     db.ExecuteSQL(1, "INSERT INTO MLB002 (UserNr, UserName, UserPaswr) VALUES (5, 'ANNA', '" & modDeclares.F.GetPassChars("SECRET", True) & "')")
                     db.ExecuteSQL(1, "INSERT INTO MLB003 (UserPNr, UserPModNr, UserPAccess) VALUES (5, 7, 9)")
                     Dim bRefused As Boolean
                     Answers("frmUserLogIn") = Sub(f)
                                                   With CType(f, frmUserLogIn)
                                                       .txt0.Text = "ANNA"
                                                       .txt1.Text = "wrong"
                                                       .cmd1.PerformClick()
                                                       ' After the wrong password the dialog must still be
                                                       ' shown and no temporary user set; only then is the
                                                       ' right password entered, which closes it.
                                                       bRefused = .Visible And g.g_lTempUserNr = 0
                                                       .txt1.Text = "secret"
                                                       .cmd1.PerformClick()
                                                   End With
                                               End Sub
                     ' Cleared so a value left by an earlier job cannot pass for this login.
                     g.g_lTempUserNr = 0
                     ' CheckLogin shows frmUserLogIn modally; the answer above runs from the
                     ' fixture's timer, and the user number 5 comes back.
                     Assert.Equal(5L, CheckLogin(g.g_lCompanyNr, g.g_sCompanyName, 7))
                     Assert.True(bRefused)
                 Finally
                     Answers.Remove("frmUserLogIn")
                     db.ExecuteSQL(0, "DROP TABLE MLB005")
                     db.ExecuteSQL(1, "DELETE FROM MLB003")
                     db.ExecuteSQL(1, "DELETE FROM MLB002")
                     OpenTempDB()
                 End Try
             End Sub)
    End Sub

    ' File > Log off, with the same company picked again, asks for a login: the user who logs in
    ' replaces the one logged off.
    <Fact>
    Public Sub LogOffAsksForANewLogin()
        Start()
        OnUi(Sub()
                 ' The fixture's frmCompanies answer, which creates a new company, is kept here
                 ' and put back in Finally.
                 Dim g = modDeclares.globalvars, db = modDeclares.BLLDF, nUser As Long = g.g_lUserNr, keep = Answers("frmCompanies")
                 Try
                     Assert.True(New bradeZo.ctAdmin(0, db).CreateTable(1, 3, 0))
                     db.ExecuteSQL(0, "INSERT INTO MLB005 (AcrProCode, AcrModNr, AcrRead, AcrWrite) VALUES ('7.11.00.000', 7, 1, 1)")
                     db.ExecuteSQL(1, "INSERT INTO MLB002 (UserNr, UserName, UserPaswr) VALUES (6, 'BEN', '" & modDeclares.F.GetPassChars("PW", True) & "')")
                     db.ExecuteSQL(1, "INSERT INTO MLB003 (UserPNr, UserPModNr, UserPAccess) VALUES (6, 7, 9)")
                     ' Only OK is clicked, so the company already selected is picked again instead
                     ' of a new one being made.
                     Answers("frmCompanies") = Sub(f) CType(f, frmCompanies).cmd1.PerformClick()
                     Answers("frmUserLogIn") = Sub(f)
                                                   CType(f, frmUserLogIn).txt0.Text = "BEN"
                                                   CType(f, frmUserLogIn).txt1.Text = "pw"
                                                   CType(f, frmUserLogIn).cmd1.PerformClick()
                                               End Sub
                     ' A user number that differs from BEN's, so the assert proves the login
                     ' replaced it.
                     g.g_lUserNr = 5
                     ' File > Log off runs the company choice and then the login dialog, both
                     ' modally, and both are answered above.
                     Global.cymerix.My.MyProject.Forms.frmMain.mnu0_2.PerformClick()
                     Assert.Equal(6L, g.g_lUserNr)
                 Finally
                     Answers("frmCompanies") = keep
                     Answers.Remove("frmUserLogIn")
                     g.g_lUserNr = nUser
                     db.ExecuteSQL(0, "DROP TABLE MLB005")
                     db.ExecuteSQL(1, "DELETE FROM MLB003")
                     db.ExecuteSQL(1, "DELETE FROM MLB002")
                 End Try
             End Sub)
    End Sub

    ' The supervisor logs in as SUPERVISOR with the password of the main catalog's CTF row SUPERV.
    <Fact>
    Public Sub SupervisorLogsIn()
        Start()
        OnUi(Sub()
                 ' The form is never shown; its private check is called directly, and nWhat = 1 is
                 ' the mode under test.
                 Dim db = modDeclares.BLLDF, f As New frmUserLogIn With {.nWhat = 1}
                 db.ExecuteSQL(0, "INSERT INTO CTF (Code, [Text]) VALUES ('SUPERV', '" & modDeclares.F.GetPassChars("BOSS", True) & "')")
                 Try
                     f.txt0.Text = "SUPERVISOR" : f.txt1.Text = "boss"
                     Assert.True(CBool(f.GetType().GetMethod("CheckUserPass", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)))
                     ' A supervisor login leaves -1 as the temporary user instead of a user
                     ' number.
                     Assert.Equal(-1L, modDeclares.globalvars.g_lTempUserNr)
                 Finally
                     db.ExecuteSQL(0, "DELETE FROM CTF WHERE Code = 'SUPERV'")
                     f.Dispose()
                 End Try
             End Sub)
    End Sub

    ' At each company start CreateReportCard empties the Path of report 1 (VAT statement) of
    ' module 77; other reports of module 77 keep theirs.
    <Fact>
    Public Sub ReportCardKeepsOtherReportPaths()
        Start()
        OnUi(Sub()
                 Dim db = modDeclares.BLLDF
                 ' Saved because CreateReportCard empties this path, and restored in Finally.
                 Dim sPath As String = db.ExecuteDataTable(1, "SELECT Path FROM [Report Names] WHERE [Module] = 77 AND Report = 1").Rows(0)(0).ToString()
                 Try
                     db.ExecuteSQL(1, "INSERT INTO [Report Names] ([Module], Report, Name, Path) VALUES (77, 2, 'T5', 'kept')")
                     ' Report 2 of module 77 is the added row, so its path must survive the call.
                     CreateReportCard()
                     Assert.Equal("kept", db.ExecuteDataTable(1, "SELECT Path FROM [Report Names] WHERE Name = 'T5'").Rows(0)(0).ToString())
                 Finally
                     db.ExecuteSQL(1, "DELETE FROM [Report Names] WHERE Name = 'T5'")
                     db.ExecuteSQL(1, "UPDATE [Report Names] SET Path = '" & sPath & "' WHERE [Module] = 77 AND Report = 1")
                 End Try
             End Sub)
    End Sub

    ' ShowLabels translates the captions of a form from the language file; a control without a
    ' name (made at run time) does not stop the ones after it.
    <Fact>
    Public Sub ShowLabelsPassesUnnamedControl()
        Start()
        OnUi(Sub()
                 Dim g = modDeclares.globalvars, sLng As String = g.g_sFrmLngFile
                 Dim sFile As String = Path.Combine(Folder, "T5.FL")
                 ' A language file in INI form: section by form name, key by control name.
                 File.WriteAllText(sFile, "[frmT5]" & vbCrLf & "lblT5=Translated" & vbCrLf)
                 Dim f As New Windows.Forms.Form With {.Name = "frmT5"}, lbl As New Windows.Forms.Label With {.Name = "lblT5"}
                 ' The unnamed TextBox goes in before the label, so ShowLabels reaches it first
                 ' and must carry on to the label.
                 f.Controls.Add(New Windows.Forms.TextBox)
                 f.Controls.Add(lbl)
                 Try
                     ' Pointed at the test file only for this call and set back in Finally, so
                     ' later tests use the program's own file.
                     g.g_sFrmLngFile = sFile
                     ShowLabels(f)
                 Finally
                     g.g_sFrmLngFile = sLng
                     f.Dispose()
                 End Try
                 ' Checked after the form is disposed, since only the label's text is read; the
                 ' file setting is already restored if ShowLabels throws.
                 Assert.Equal("Translated", lbl.Text)
             End Sub)
    End Sub

End Class
