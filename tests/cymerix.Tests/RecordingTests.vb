Imports System.Reflection
Imports System.Windows.Forms
Imports cymerix
Imports Xunit

' Jobs of the booking journal frmRecording, on the company the fixture opened.
Public Class RecordingTests

    ' The journal frmMain opened, and a handler or other private member of a form, by name.
    Private Shared Function Rec() As frmRecording
        Return Global.cymerix.My.MyProject.Forms.frmRecording
    End Function
    Private Shared Function Run(ByVal o As Object, ByVal name As String, ParamArray a() As Object) As Object
        Return o.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = a.Length).Invoke(o, a)
    End Function
    Private Shared Function Rows(ByVal sql As String) As DataTable
        Return modDeclares.BLLDF.ExecuteDataTable(1, sql)
    End Function
    Private Shared Sub X(ParamArray sql() As String)
        For Each s As String In sql
            modDeclares.BLLDF.ExecuteSQL(1, s)
        Next
    End Sub
    Private Shared Function Dump(ByVal sql As String) As String
        Return String.Join(vbLf, Rows(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) v.ToString()))))
    End Function

    ' Runs job answering each message box with the button named sAnswer (else closing it); returns the messages.
    Private Shared Function Boxes(ByVal job As Action, Optional ByVal sAnswer As String = "", Optional ByVal sFile As String = "") As List(Of String)
        Dim l As New List(Of String), before As Action(Of Form) = Nothing
        StartFixture.Answers.TryGetValue("", before)
        StartFixture.Answers("") = Sub(f)
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                       l.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                       ' A file dialog gets the file name typed in.
                                       Dim cbo As ComboBox = All(f).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If fi Is Nothing AndAlso cbo IsNot Nothing Then cbo.Text = sFile
                                       Console.WriteLine("dialog [" & l.Last() & "] " & f.GetType().FullName & " : " & String.Join(",", All(f).Select(Function(c) c.GetType().Name & "=" & c.Text)))
                                       Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = sAnswer OrElse c.Text = "OK")
                                       If b IsNot Nothing Then b.PerformClick() Else f.Close()
                                   End Sub
        Try
            job()
        Finally
            StartFixture.Answers.Remove("")
            If before IsNot Nothing Then StartFixture.Answers("") = before
        End Try
        Return l
    End Function

    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ' An account as the chart forms write it: [Chart of Accounts] and MLG001; bOpen is the
    ' Locked / Chalock flag, which the journal takes as "entries allowed".
    Private Shared Sub Account(ByVal sCode As String, ByVal sVAT As String, Optional ByVal bOpen As Boolean = True)
        X("INSERT INTO [Chart of Accounts] (Code, Description, Kind, Category, Type, VatCat, Locked, [Allow FC], [CC Needed], [CO Needed]) VALUES ('" & sCode & "', 'Acct " & sCode & "', 4, 1, 1, '" & sVAT & "', " & bOpen & ", False, False, False)",
          "INSERT INTO MLG001 (Chanum, Chatext, ChaType, Chavatcat, Chalock, ChaAllowFC, [CC Needed], [CO Needed]) VALUES ('" & sCode & "', 'Acct " & sCode & "', '1', '" & sVAT & "', " & bOpen & ", False, False, False)")
    End Sub

    ' Fills the entry fields as the user types them, leaving each account field.
    Private Shared Sub Enter(ByVal sDebit As String, ByVal sCredit As String, ByVal sAmount As String, ByVal sText As String, Optional ByVal sDate As String = "03/15/2026")
        Dim r = Rec()
        r.msk0.Text = sDate
        r.txt0.Text = sDebit
        Run(r, "txt_LostFocus", r.txt0, EventArgs.Empty)
        r.txt1.Text = sCredit
        Run(r, "txt_LostFocus", r.txt1, EventArgs.Empty)
        r.txt3.Text = sText
        r.txt4.Text = sAmount
    End Sub

    <Fact>
    Public Sub FilterProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "") : Account("1020", "") : Account("3000", "")
                              For Each c In {"1000|3000|100", "1020|3000|200", "1000|3000|300"}
                                  Dim v = c.Split("|"c)
                                  Enter(v(0), v(1), v(2), "F" & v(2))
                                  Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Next
                              StartFixture.Answers("frmSortlist") = Sub(f)
                                                                         CType(f, frmSortlist).cmd1.PerformClick()
                                                                         f.Close()
                                                                     End Sub
                              StartFixture.Answers("frmSortDef") = Sub(f)
                                                                        With CType(f, frmSortDef)
                                                                            .txt0.Text = "By amount"
                                                                            .lst.SelectedIndex = 7
                                                                            .opt1.Checked = True
                                                                            Run(f, "AddLine")
                                                                            .cmd1.PerformClick()
                                                                        End With
                                                                    End Sub
                              Dim m = Boxes(Sub() Run(r, "btn_Click", r.btn10, EventArgs.Empty))
                              Console.WriteLine("sort boxes " & String.Join("/", m) & " : " & Dump("SELECT * FROM SortDef"))
                              StartFixture.Answers("frmFilterlist") = Sub(f)
                                                                           CType(f, frmFilterlist).cmd1.PerformClick()
                                                                           f.Close()
                                                                       End Sub
                              StartFixture.Answers("frmFilterDef") = Sub(f)
                                                                          With CType(f, frmFilterDef)
                                                                              .txt0.Text = "Cash"
                                                                              .txt1.Text = Rows("SELECT SRTNum FROM SortDef").Rows(0)(0).ToString()
                                                                              .cbo0.SelectedIndex = 4
                                                                              .cbo1.SelectedIndex = 1
                                                                              .txt2.Text = "1000"
                                                                              .cmd2.PerformClick()
                                                                              .cmd1.PerformClick()
                                                                          End With
                                                                      End Sub
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn9, EventArgs.Empty))
                              Console.WriteLine("filter boxes " & String.Join("/", m) & " : " & Dump("SELECT * FROM FilterDef"))
                              StartFixture.Answers("frmApplyFilter") = Sub(f)
                                                                            With CType(f, frmApplyFilter)
                                                                                Console.WriteLine("lst1 " & String.Join(",", .lst1.Items.Cast(Of Object)) & " lst0 " & String.Join(",", .lst0.Items.Cast(Of Object)))
                                                                                .lst1.SelectedIndex = 0
                                                                                Run(f, "cmd_Click", .cmd2, EventArgs.Empty)
                                                                                Console.WriteLine("lst0 " & String.Join(",", .lst0.Items.Cast(Of Object)) & " sort " & .lblSortOrder.Text & " cmd0 " & .cmd0.Enabled)
                                                                                Console.WriteLine("ok boxes " & String.Join("/", Boxes(Sub() Run(f, "cmd_Click", .cmd0, EventArgs.Empty))))
                                                                                If f.Visible Then f.Close()
                                                                            End With
                                                                        End Sub
                              StartFixture.Answers("frmPrintBox4GL") = Sub(f)
                                                                            Run(f, "cmd_Click", CType(f, frmPrintBox4GL).cmd3, EventArgs.Empty)
                                                                            Console.WriteLine("after cmd3: " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(x) x.Name & ":" & x.Modal & ":" & x.Visible & ":" & x.GetType().Name)))
                                                                            f.Close()
                                                                            Console.WriteLine("after close: " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(x) x.Name & ":" & x.Modal & ":" & x.Visible & ":" & x.GetType().Name)))
                                                                        End Sub
                              r.txt0.Text = "1000" : Run(r, "txt_GotFocus", r.txt0, EventArgs.Empty)
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn5, EventArgs.Empty))
                              Console.WriteLine("apply boxes " & String.Join("/", m) & " flag " & modGLDeclares.globalVarsGL.g_bFilterFlag & vbLf & " filter " & modGLDeclares.globalVarsGL.g_sSQLFilter & vbLf & " sort " & modGLDeclares.globalVarsGL.g_sSQLSort)
                              Run(r, "cmd_Click", r.cmd1, EventArgs.Empty)
                              r.ShowData()
                              For Each row As DataGridViewRow In r.grd0.Rows
                                  Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Take(8).Select(Function(c) CStr(If(c.Value, "")))))
                              Next
                          End Sub)
    End Sub

    <Fact>
    Public Sub RefuseProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "") : Account("3000", "") : Account("3900", "", False)
                              For Each c In {"1000|9999|100|03/15/2026", "1000|3000||03/15/2026", "1000|3900|100|03/15/2026", "1000|3000|100|03/15/2027", "LOCK|1000|3000|100|03/15/2026"}
                                  Dim v = c.Split("|"c)
                                  If v(0) = "LOCK" Then X("UPDATE MLG001 SET LockedUntil = #03/31/2026# WHERE Chanum = '3000'") : v = v.Skip(1).ToArray()
                                  Dim m1 = Boxes(Sub() Enter(v(0), v(1), v(2), "Refused", v(3)))
                                  Dim m2 = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                                  Console.WriteLine(c & " => enter [" & String.Join("/", m1) & "] save [" & String.Join("/", m2) & "] rows " & Rows("SELECT * FROM MLG005T").Rows.Count)
                                  Run(r, "cmd_Click", r.cmd1, EventArgs.Empty)
                              Next
                              ' VAT fixed booking edited
                              X("UPDATE MLG001 SET LockedUntil = NULL")
                              Enter("1000", "3000", "100", "Fixed")
                              Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              X("UPDATE MLG005T SET BkgVATFixed = True, BkgVATFixedDateF = #01/01/2026#, BkgVATFixedDateT = #03/31/2026#")
                              r.grd0.CurrentCell = r.grd0.Rows(0).Cells(1)
                              Run(r, "grd0_CellDoubleClick", r.grd0, New DataGridViewCellEventArgs(1, 0))
                              r.txt4.Text = "120"
                              StartFixture.Answers("frmMessVATFlag") = Sub(f)
                                                                            Dim d = CType(f, frmMessVATFlag)
                                                                            Console.WriteLine("flag dialog " & d.lbl0.Text)
                                                                            d.chk0.Checked = True
                                                                            d.cmd0.PerformClick()
                                                                        End Sub
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("save boxes " & String.Join("/", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgacctnum,BkgamountDebit,BkgamountCredit,BkgVATFixed FROM MLG005T"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub VatProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              X("INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, Vatpercent2, Vattype, Vatnumvat, Vatinclu) VALUES ('V8', 'Sales 8%', 0.08, 0, '1', '2200', False)",
                                "INSERT INTO MLG004 (Vatcat, Vattext, Vatpercent, Vatpercent2, Vattype, Vatnumvat, Vatinclu) VALUES ('P8', 'Input 8%', 0.08, 0, '2', '1170', False)")
                              Account("1000", "") : Account("2200", "") : Account("1170", "")
                              Account("3000", "V8") : Account("4000", "P8")
                              Dim m = Boxes(Sub() Enter("1000", "3000", "200", "VAT sale"))
                              Console.WriteLine("enter boxes " & String.Join("/", m) & " vat " & r.txt5.Text & " base " & r.txt6.Text & " vis " & r.txt5.Visible)
                              m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("save boxes " & String.Join("/", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgacctnum,BkgacctnumOpp,BkgamountDebit,BkgamountCredit,BkgVATCode,BkgVATBase,Bkgvouseqvat FROM MLG005T"))
                              ' both accounts with VAT codes
                              StartFixture.Answers("frmMessVATcodes") = Sub(f)
                                                                             Dim d = CType(f, frmMessVATcodes)
                                                                             Console.WriteLine("codes " & d.info1.Text & " " & d.info3.Text & " / " & d.info2.Text & " " & d.info4.Text)
                                                                             d.cmd1.PerformClick()
                                                                         End Sub
                              m = Boxes(Sub() Enter("4000", "3000", "50", "Both VAT"))
                              Console.WriteLine("enter boxes " & String.Join("/", m) & " vat " & r.txt5.Text)
                              ' voucher exists
                              r.txt2.Text = "1"
                              StartFixture.Answers("frmVoucherExist") = Sub(f)
                                                                             Console.WriteLine("voucher exists dialog")
                                                                             CType(f, frmVoucherExist).cmd1.PerformClick()
                                                                         End Sub
                              m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("save boxes " & String.Join("/", m) & " rows " & Rows("SELECT * FROM MLG005T").Rows.Count)
                              StartFixture.Answers("frmVoucherExist") = Sub(f) CType(f, frmVoucherExist).cmd0.PerformClick()
                              m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("save boxes " & String.Join("/", m) & " rows " & Rows("SELECT * FROM MLG005T").Rows.Count)
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgacctnum,BkgacctnumOpp,BkgamountDebit,BkgamountCredit,BkgVATCode,BkgVATBase,Bkgvouseqvat FROM MLG005T"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub LedgerProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("3000", "")
                              Enter("1000", "3000", "100", "Cash sale")
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              r.grd0.CurrentCell = r.grd0.Rows(0).Cells(1)
                              Run(r, "grd0_CellDoubleClick", r.grd0, New DataGridViewCellEventArgs(1, 0))
                              Run(r, "txt_GotFocus", r.txt0, EventArgs.Empty)
                              Dim sRpt = IO.Path.Combine(StartFixture.Folder, "rpt13")
                              IO.Directory.CreateDirectory(sRpt)
                              For Each rw As DataRow In Rows("SELECT [Text] FROM MLCTF WHERE Code LIKE 'GLR%'").Rows
                                  IO.File.WriteAllText(IO.Path.Combine(sRpt, rw(0).ToString()), "")
                              Next
                              modDeclares.profile.SaveProfileString("Path Settings", "GLRPTFiles", sRpt)
                              Dim sPreview = ""
                              StartFixture.Answers("frmPreview") = Sub(f)
                                                                        sPreview = CType(f, frmPreview).crview.Text
                                                                        f.Close()
                                                                    End Sub
                              Console.WriteLine("btn5 " & r.btn5.Enabled & " txt0 " & r.txt0.Text)
                              StartFixture.Answers("frmPrintBox4GL") = Sub(f)
                                                                            Dim d = CType(f, frmPrintBox4GL)
                                                                            Console.WriteLine("print " & d.txt0.Text & "-" & d.txt1.Text & " " & d.msk0.Text & "-" & d.msk1.Text)
                                                                            Console.WriteLine("print boxes " & String.Join("/", Boxes(Sub() Run(d, "cmd_Click", d.cmd0, EventArgs.Empty))))
                                                                            Console.WriteLine("visible " & d.Visible & " open " & String.Join(",", Application.OpenForms.Cast(Of Form).Select(Function(x) x.Name & ":" & x.Text)))
                                                                            d.Close()
                                                                        End Sub
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn5, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine("preview: " & sPreview)
                              Run(r, "cmd_Click", r.cmd1, EventArgs.Empty)
                          End Sub)
    End Sub

    <Fact>
    Public Sub LinkProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("3000", "")
                              Enter("1000", "3000", "75", "Linked sale")
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              ' The linked company: a copy of this one, registered in MLB001; its number in CTF dblNr.
                              Dim sLinked = IO.Path.Combine(StartFixture.Folder, "data", "Linked.MDB")
                              IO.File.Copy(modDeclares.globalvars.g_sCompanyCatalog, sLinked)
                              modDeclares.BLLDF.ExecuteSQL(0, "INSERT INTO MLB001 (Cpynum, Cpyname, Cpymdb) VALUES (77, 'Linked AG', '" & sLinked & "')")
                              X("DELETE FROM MLG005T")
                              modDeclares.g_DataFunctionsDB.SaveCTF("dblNr", "77")
                              StartFixture.Answers("frmImportData") = Sub(f)
                                                                           Dim d = CType(f, frmImportData)
                                                                           Console.WriteLine("range " & d.msk0.Text & " - " & d.msk1.Text)
                                                                           Console.WriteLine("import boxes " & String.Join("/", Boxes(Sub() d.cmd1.PerformClick())))
                                                                           If d.Visible Then d.Close()
                                                                       End Sub
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn17, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit,[Entered By] FROM MLG005T"))
                              Console.WriteLine("grid " & r.grd0.RowCount)
                              r.ShowData()
                              Console.WriteLine("grid2 " & r.grd0.RowCount & " sql " & CStr(Run(r, "CreateJournalR")))
                          End Sub)
    End Sub

    <Fact>
    Public Sub ImportProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("3000", "")
                              Dim sFile = IO.Path.Combine(StartFixture.Folder, "import.xls")
                              IO.File.WriteAllLines(sFile, {"Date,Debit,Credit,Text,Amount", "03/10/2026,1000,3000,Sale A,120.50", "03/11/2026,3000,1000,Refund B,20"})
                              StartFixture.Answers("frmExcelImport") = Sub(f)
                                                                            Dim x = CType(f, frmExcelImport)
                                                                            Dim m0 = Boxes(Sub() x.lkp0.PerformClick(), "Open", sFile)
                                                                            Console.WriteLine("lkp0 boxes " & String.Join("/", m0) & " txt0 " & x.txt0.Text)
                                                                            Console.WriteLine("grd0 fields " & String.Join(",", x.grd0.Rows.Cast(Of DataGridViewRow).Select(Function(rw) CStr(rw.Cells("Field").Value))))
                                                                            Console.WriteLine("grd1 fields " & String.Join(",", x.grd1.Rows.Cast(Of DataGridViewRow).Select(Function(rw) CStr(rw.Cells("Field").Value))))
                                                                            For Each pair In {"BkgEntryDate=Date", "BkgAcctNum=Debit", "BkgAcctNumOpp=Credit", "BkgText=Text", "BkgAmount=Amount"}
                                                                                x.grd0.CurrentCell = x.grd0.Rows.Cast(Of DataGridViewRow).First(Function(rw) CStr(rw.Cells("Field").Value) = pair.Split("="c)(0)).Cells(0)
                                                                                x.grd1.CurrentCell = x.grd1.Rows.Cast(Of DataGridViewRow).First(Function(rw) CStr(rw.Cells("Field").Value) = pair.Split("="c)(1)).Cells(0)
                                                                                x.lkpOut1.PerformClick()
                                                                            Next
                                                                            Console.WriteLine("links " & String.Join(",", x.grd0.Rows.Cast(Of DataGridViewRow).Select(Function(rw) CStr(rw.Cells("Field").Value) & "=" & CStr(rw.Cells("Value").Value))) & " cmd1 " & x.cmd1.Enabled)
                                                                            m0 = Boxes(Sub() x.cmd1.PerformClick(), "Yes")
                                                                            Console.WriteLine("import boxes " & String.Join("/", m0))
                                                                            If x.Visible Then x.Close()
                                                                        End Sub
                              Dim m = Boxes(Sub() Run(r, "btn_Click", r.btn14, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit FROM MLG005T"))
                              Console.WriteLine("grid " & r.grd0.RowCount)
                          End Sub)
    End Sub

    <Fact>
    Public Sub ExcelProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("3000", "")
                              Enter("1000", "3000", "100", "Cash sale")
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("cwd " & Environment.CurrentDirectory & " grid " & r.grd0.RowCount)
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn21, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              For Each sFile In IO.Directory.GetFiles(IO.Path.GetTempPath(), "*xportCym*")
                                  Console.WriteLine("file " & sFile & vbLf & IO.File.ReadAllText(sFile))
                              Next
                              Console.WriteLine("root " & IO.File.Exists("/ExportCymerix.xls"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub TransProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("1090", "")
                              X("UPDATE MLG001 SET Transcient = True WHERE Chanum = '1090'")
                              Enter("1090", "1000", "250", "Transfer")
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m) & " cols " & String.Join(",", Rows("SELECT * FROM MLG005T").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                              StartFixture.Answers("frmTranscientBooking") = Sub(f)
                                                                                  Dim b = CType(f, frmTranscientBooking)
                                                                                  Console.WriteLine("listed " & b.grd0.RowCount)
                                                                                  For Each row As DataGridViewRow In b.grd0.Rows
                                                                                      Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                                                                                  Next
                                                                                  b.msk2.Text = "04/30/2026"
                                                                                  Run(b, "cmd_Click", b.cmd2, EventArgs.Empty)
                                                                              End Sub
                              Console.WriteLine("current " & (r.grd0.CurrentRow Is Nothing))
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn18, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit,TFlag FROM MLG005T"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub StandingProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("6000", "")
                              Account("1020", "")
                              r.tabc1.SelectedIndex = 2
                              Console.WriteLine("m_index " & r.m_index & " cbo3 items " & r.cbo3.Items.Count & " opt0 " & r.opt0.Checked & " opt1 " & r.opt1.Checked & " tag " & CStr(r.lblOption.Tag))
                              Dim m = Boxes(Sub()
                                                r.txtR0.Text = "6000" : Run(r, "txtR_LostFocus", r.txtR0, EventArgs.Empty)
                                                r.txtR1.Text = "1020" : Run(r, "txtR_LostFocus", r.txtR1, EventArgs.Empty)
                                                r.txtR3.Text = "Rent"
                                                r.txtR5.Text = "1000"
                                                r.msk2.Text = "01/31/2026"
                                                r.cbo3.SelectedIndex = 0
                                                r.opt0.Checked = True
                                                r.txtR6.Text = "3"
                                                Run(r, "cmdR_Click", r.cmd6, EventArgs.Empty)
                                            End Sub)
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine("RecurBooking: " & Dump("SELECT Nr, RecDebit, RecCredit, RecAmount, RecPeriodicity, RecNoOfRecord FROM RecurBooking"))
                              Console.WriteLine("Standing: " & Dump("SELECT Nr, RecurNr, BkgDebit, BkgCredit, BkgEntryDate, BkgAmount, BkgInactive FROM RecurBookStanding"))
                              r.tabc1.SelectedIndex = 0
                              StartFixture.Answers("frmBookStanding") = Sub(f)
                                                                             Dim b = CType(f, frmBookStanding)
                                                                             b.msk0.Text = "03/31/2026"
                                                                             Run(b, "cmd_Click", b.cmd2, EventArgs.Empty)
                                                                             Console.WriteLine("due rows " & b.grd.RowCount)
                                                                             Run(b, "cmd_Click", b.cmd1, EventArgs.Empty)
                                                                             Run(b, "cmd_Click", b.cmd0, EventArgs.Empty)
                                                                         End Sub
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn13, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit FROM MLG005T"))
                              Console.WriteLine("Standing: " & Dump("SELECT Nr, RecurNr, BkgEntryDate, BkgInactive FROM RecurBookStanding"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub SplitProbe()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1100", "")
                              Account("1200", "")
                              Account("3100", "")
                              Dim m = Boxes(Sub()
                                                Enter("", "3100", "300", "Split")
                                                Run(r, "txt_GotFocus", r.txt0, EventArgs.Empty)
                                                r.lkp14.PerformClick()
                                            End Sub)
                              Console.WriteLine("txt0 " & r.txt0.Text & " txtR2 [" & r.txtR2.Text & "] single " & r.ChkSingleOpen.Checked & " busy " & CStr(r.GetType().GetField("bBusy", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(r)) & " lkp " & CStr(r.GetType().GetField("bFlagLKP", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(r)) & " SB_Label17 " & (r.pnl5.Controls("SB_Label17") IsNot Nothing))
                              Console.WriteLine("boxes: " & String.Join(" / ", m) & " tab " & r.tabc1.SelectedIndex & " m_index " & r.m_index & " txtSB0vis " & r.txtSB0.Visible & " cbo9vis " & r.cbo9.Visible)
                              r.msk4.Text = "03/20/2026"
                              For Each ln In {"1100|200|", "1200|100|", "3100||300"}
                                  r.txtSB0.Text = ln.Split("|"c)(0) : r.cbo9.Text = r.txtSB0.Text
                                  Run(r, "txtSB_LostFocus", r.txtSB0, EventArgs.Empty)
                                  r.txtSB2.Text = ln.Split("|"c)(1)
                                  r.txtSB3.Text = ln.Split("|"c)(2)
                                  r.txtSB1.Text = "line " & ln
                                  m = Boxes(Sub() Run(r, "cmdSB_Click", r.cmd4, EventArgs.Empty))
                                  Console.WriteLine("add boxes: " & String.Join(" / ", m) & " grd2 " & r.grd2.RowCount)
                              Next
                              For Each row As DataGridViewRow In r.grd2.Rows
                                  Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                              Next
                              m = Boxes(Sub() Run(r, "cmdSB_Click", r.cmd10, EventArgs.Empty))
                              Console.WriteLine("update boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit FROM MLG005T"))
                              For Each row As DataGridViewRow In r.grd0.Rows
                                  Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                              Next
                          End Sub)
    End Sub

    <Fact>
    Public Sub BookChangeDelete()
        StartFixture.Start()
        StartFixture.OnUi(Sub()
                              Dim r = Rec()
                              If Not modDeclares.BLLDF.TableExists(0, "Currencies") Then Call New bradeZo.ctAdmin(0, modDeclares.BLLDF).CreateTable(1, 4, 0)
                              Account("1000", "")
                              Account("3000", "")
                              Enter("1000", "3000", "100", "Cash sale")
                              Console.WriteLine("voucher " & r.txt2.Text & " mode " & r.lblMode.Text)
                              Dim m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit FROM MLG005T"))
                              Console.WriteLine("grid rows " & r.grd0.RowCount & " cols " & r.grd0.ColumnCount)
                              Console.WriteLine(String.Join("|", r.grd0.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name & ":" & c.HeaderText)))
                              For Each row As DataGridViewRow In r.grd0.Rows
                                  Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                              Next
                              ' change
                              r.grd0.CurrentCell = r.grd0.Rows(0).Cells(1)
                              r.grd0.Rows(0).Selected = True
                              Run(r, "grd0_CellDoubleClick", r.grd0, New DataGridViewCellEventArgs(1, 0))
                              Console.WriteLine("edit mode " & r.lblMode.Text & " txt0 " & r.txt0.Text & " txt1 " & r.txt1.Text & " txt4 " & r.txt4.Text & " txt2 " & r.txt2.Text & " date " & r.msk0.Text)
                              r.txt4.Text = "150"
                              r.txt3.Text = "Cash sale 2"
                              m = Boxes(Sub() Run(r, "cmd_Click", r.cmd0, EventArgs.Empty))
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine(Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq,Bkgentrydate,Bkgacctnum,BkgacctnumOpp,Bkgtext,BkgamountDebit,BkgamountCredit FROM MLG005T"))
                              For Each row As DataGridViewRow In r.grd0.Rows
                                  Console.WriteLine(String.Join("|", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                              Next
                              ' delete
                              r.grd0.CurrentCell = r.grd0.Rows(0).Cells(1)
                              r.grd0.Rows(0).Selected = True
                              m = Boxes(Sub() Run(r, "btn_Click", r.btn2, EventArgs.Empty), "Yes")
                              Console.WriteLine("boxes: " & String.Join(" / ", m))
                              Console.WriteLine("after delete: " & Dump("SELECT BkgTranNr,Bkgvoucher,Bkgvouchseq FROM MLG005T") & " grid " & r.grd0.RowCount)
                          End Sub)
    End Sub
End Class
