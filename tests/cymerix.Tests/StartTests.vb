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
                 Dim row As DataRow = modDeclares.BLLDF.ExecuteDataTable(0, "SELECT * FROM MLB001 WHERE Cpyname = 'Test AG'").Rows(0)
                 Dim sFile As String = Path.Combine(Folder, "data", "Test_AG.MDB")
                 Assert.Equal(sFile, row("Cpymdb").ToString())
                 Assert.Equal(CLng(row("Cpynum")), g.g_lCompanyNr)
                 Assert.Equal(sFile, g.g_sCompanyCatalog)
                 ' ctAdmin, ctAR and ctGL tables in the company; the temporary copy of the catalog.
                 For Each sTable As String In {"MLCTF", "MLB002", "MLG000", "MLG001"}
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
                 Assert.Equal(-2L, CheckLogin(g.g_lCompanyNr, g.g_sCompanyName, 7))
                 Try
                     Assert.True(New bradeZo.ctAdmin(0, db).CreateTable(1, 3, 0))
                     db.ExecuteSQL(0, "INSERT INTO MLB005 (AcrProCode, AcrModNr, AcrRead, AcrWrite) VALUES ('7.11.00.000', 7, 1, 1)")
                     db.ExecuteSQL(1, "INSERT INTO MLB002 (UserNr, UserName, UserPaswr) VALUES (5, 'ANNA', '" & modDeclares.F.GetPassChars("SECRET", True) & "')")
                     db.ExecuteSQL(1, "INSERT INTO MLB003 (UserPNr, UserPModNr, UserPAccess) VALUES (5, 7, 9)")
                     Dim bRefused As Boolean
                     Answers("frmUserLogIn") = Sub(f)
                                                   With CType(f, frmUserLogIn)
                                                       .txt0.Text = "ANNA"
                                                       .txt1.Text = "wrong"
                                                       .cmd1.PerformClick()
                                                       bRefused = .Visible And g.g_lTempUserNr = 0
                                                       .txt1.Text = "secret"
                                                       .cmd1.PerformClick()
                                                   End With
                                               End Sub
                     g.g_lTempUserNr = 0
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

End Class
