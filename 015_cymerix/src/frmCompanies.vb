' Lets the user pick the company database to work with, and records that choice as a saved default
' and in globalvars.g_lSelectedCompanyNr. LoadCompanies fills lst from the MLB001 table, keeping
' only companies whose Access file or SQL Server database exists. On load, CheckOption picks the
' starting option from the saved default and the list contents. The form can then reuse the saved
' default, create a project through frmCreateDatabase, take a list entry, or register a browsed
' .mdb file through SaveCompany. The saved default sits under "Default Mango" with key Nr0 or Nr1,
' chosen by g_nDatabaseType.
#Region "Imports"

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Imports combit.ListLabel17
Imports System.Data.SqlClient
Imports System.IO

Imports Microsoft.Office.Interop

#End Region

Public Class frmCompanies


    ''' <summary>
    ''' Must run before the form loads, because CheckOption reads lst.Items.Count to decide whether
    ''' an existing project can be preselected.
    ''' </summary>
    Public Sub LoadCompanies()
        Dim msSql As String = ""
        Dim bRet As Boolean = False
        Dim bpth As String = ""
        Dim objRet As Object
        Dim dv As DataView
        Dim dv1 As DataView
        Dim i As Integer
        Dim sProjectName As String
        Try
            ' For type 1, connection slot 2 is opened on "master" so the sysdatabases lookup
            ' further down can run on slot 2, while the MLB001 query runs on slot 0.
            If (g_nDatabaseType = 1) Then
                bRet = BLLDF.InitDB(2, Factory, globalvars.g_sServer, "master", globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
            Else
                bpth = F.GetPath(globalvars.g_sMivelorCatalog)
            End If
            lst.Items.Clear()

            msSql = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
            msSql += "FROM MLB001 "
            msSql += "ORDER BY [Cpyname] "
            dv = BLLDF.ExecuteDataTable(0, msSql).DefaultView

            If dv.Count > 0 Then
                For i = 0 To dv.Count - 1

                    msSql = dv(i)("Cpymdb").ToString()

                    If (g_nDatabaseType = 0) Then
                        ' A path with no drive colon and no leading "\\" or "/" is treated as relative to
                        ' the catalog folder, e.g. "data\a.mdb" becomes bpth & "data\a.mdb".
                        If msSql <> "" And InStr(msSql, ":") = 0 And F.Left(msSql, 2) <> "\\" And F.Left(msSql, 1) <> "/" Then
                            msSql = bpth + msSql
                        End If

                        If File.Exists(msSql) Then
                            ' Each entry is the company name, 100 spaces, then the number, e.g.
                            ' "Acme" & Space(100) & "7". select_Click splits on the same 100
                            ' spaces to recover "7", so both places must use the same separator.
                            msSql = dv(i)("Cpyname").ToString() + Space(100) + dv(i)("Cpynum").ToString()
                            lst.Items.Add(msSql)
                        End If
                    Else
                        msSql = F.GetFilename(msSql)

                        If (msSql <> "") Then
                            ' The last four characters are dropped to get the database name, e.g.
                            ' "Acme.mdb" gives "Acme". Values of four characters or fewer are
                            ' skipped.
                            If (msSql.Length > 4) Then
                                sProjectName = msSql.Substring(0, msSql.Length - 4)

                                msSql = "SELECT [Name] FROM dbo.sysdatabases "
                                ' Single quotes are doubled so a name like "O'Neil" stays inside
                                ' the SQL literal as 'O''Neil'.
                                msSql = msSql & "WHERE (([Name]='" & sProjectName.Replace("'", "''") & "')) "
                                dv1 = BLLDF.ExecuteDataTable(2, msSql).DefaultView
                                If dv1.Count > 0 Then
                                    msSql = dv(i)("Cpyname").ToString() + Space(100) + dv(i)("Cpynum").ToString()
                                    lst.Items.Add(msSql)
                                End If
                            End If
                        End If

                    End If

                Next

            End If

            objRet = Nothing
        Catch ex As Exception
            ' Any failure, such as a connection error, stops the fill, so lst may be partly
            ' loaded.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Errors from label setup or option selection are swallowed so the form still opens.
    ''' </summary>
    Private Sub frmCompanies_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ShowLabels(Me)
            CheckOption()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When a default exists, opt0 is checked and shown. Otherwise opt2 is preferred if lst has
    ''' entries, and opt1 is used if it is empty.
    ''' </summary>
    Private Sub CheckOption()
        Dim sItem As String

        Try
            If g_nDatabaseType = 0 Then
                sItem = Trim(profile.ReadProfileString("Default Mango", "Nr0", ""))
            Else
                sItem = Trim(profile.ReadProfileString("Default Mango", "Nr1", ""))
            End If

            If sItem <> "" Then
                opt0.Checked = True
                PictureBox2.Visible = True
                opt0.Visible = True
            Else
                If lst.Items.Count <> 0 Then 'there is an existing project
                    opt2.Checked = True
                Else
                    opt1.Checked = True
                End If
                ' With no default, the default option and its picture and lines are hidden, and
                ' the remaining controls are moved up to fill the gap.
                PictureBox2.Visible = False
                opt0.Visible = False
                LineShape1.Visible = False
                LineShape2.Visible = False
                cmd2.Top = 127
                lst.Top = 154
                lst.Height = 212
                opt1.Top = 30
                opt2.Top = 87
                PictureBox1.Top = 12
                PictureBox3.Top = 72
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            Me.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs for the select button and for a double-click on the list. The form closes only when the
    ''' checked option yields a company number. Any exception is swallowed and leaves the form open.
    ''' </summary>
    Private Sub select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd1.Click, lst.DoubleClick
        Dim arr() As String
        Dim bRet As Boolean
        Dim sItem As String

        Try

            If opt0.Checked Then

                If g_nDatabaseType = 0 Then
                    sItem = Trim(profile.ReadProfileString("Default Mango", "Nr0", ""))
                Else
                    sItem = Trim(profile.ReadProfileString("Default Mango", "Nr1", ""))
                End If

                If sItem <> "" Then
                    ' CLng throws if the saved value is not numeric, and the empty Catch then
                    ' keeps the form open.
                    globalvars.g_lSelectedCompanyNr = CLng(sItem)
                    bRet = True
                Else
                    bRet = False
                End If

            ElseIf opt1.Checked Then
                '''open new project 
                bRet = OpenNew()

                ' The return value of OpenNew is overwritten here. Success depends only on whether
                ' g_lSelectedCompanyNr is positive after the dialog closes.
                If globalvars.g_lSelectedCompanyNr > 0 Then
                    If g_nDatabaseType = 0 Then
                        profile.SaveProfileString("Default Mango", "Nr0", globalvars.g_lSelectedCompanyNr, "")
                    Else
                        profile.SaveProfileString("Default Mango", "Nr1", globalvars.g_lSelectedCompanyNr, "")
                    End If
                    bRet = True
                Else
                    bRet = False
                End If
            ElseIf opt2.Checked Then
                ' arr(1) is the text after the 100-space separator, and it is converted implicitly
                ' when assigned. With no selected item, SelectedItem is Nothing, the call throws,
                ' and the form stays open.
                arr = Split(lst.SelectedItem.ToString(), Space(100))
                globalvars.g_lSelectedCompanyNr = arr(1).ToString()
                If globalvars.g_lSelectedCompanyNr <> 0 Then
                    If g_nDatabaseType = 0 Then
                        profile.SaveProfileString("Default Mango", "Nr0", globalvars.g_lSelectedCompanyNr, "")
                    Else
                        profile.SaveProfileString("Default Mango", "Nr1", globalvars.g_lSelectedCompanyNr, "")
                    End If

                    bRet = True
                Else
                    bRet = False
                End If
            End If

            If (bRet) Then Me.Close()


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The option index comes from the sender's name through F.GVal. Options 0 and 1 clear and
    ''' disable the list. Option 2 enables it and selects the first entry, which throws on an empty
    ''' list and is swallowed.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged, opt1.CheckedChanged, opt2.CheckedChanged
        Dim nIndex As Short = F.GVal(sender.name)
        Try

            Select Case nIndex
                Case 0
                    lst.SelectedIndex = -1
                    lst.Enabled = False

                Case 1
                    lst.SelectedIndex = -1
                    lst.Enabled = False

                Case 2
                    lst.SelectedIndex = 0
                    lst.Enabled = True

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True whenever the dialog runs without throwing. The caller judges the outcome by the
    ''' global company number instead.
    ''' </summary>
    Private Function OpenNew() As Boolean
        Dim sFiles As String = String.Empty
        OpenNew = False

        Try

            Me.Cursor = Cursors.WaitCursor

            frmCreateDatabase.LoadCompanies()
            frmCreateDatabase.ShowDialog()
            frmCreateDatabase.Dispose()

            OpenNew = True

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Dim rslt As DialogResult
        Dim sFiles As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor

            openFile.AddExtension = True
            openFile.Multiselect = False

            openFile.FileName = ""
            openFile.Filter = "Microsoft Access Documents (*.mdb)|*.mdb;*.MDB"

            rslt = openFile.ShowDialog()

            If rslt = System.Windows.Forms.DialogResult.OK Then
                ' This condition reads the dialog's option properties, not the chosen file itself.
                If openFile.CheckFileExists And openFile.CheckPathExists Then
                    Dim fileTest As New IO.FileInfo(openFile.FileName)
                    sFiles = openFile.FileName
                End If
            End If

            ' SaveCompany runs only when a file was chosen. Cancelling the dialog leaves txt0
            ' unchanged.
            If sFiles <> "" Then
                txt0.Text = sFiles
                SaveCompany()
            End If

        Catch ex As Exception
        Finally

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Registers the chosen .mdb path in MLB001 if it is not already there, and stores its Cpynum
    ''' as the saved default. It then opens that file and checks the AR, AP and salary tables in
    ''' turn. The form closes and the global number is set only if all three checks pass, but the
    ''' profile default is written before the checks.
    ''' </summary>
    Private Sub SaveCompany()
        Dim dv As DataView = Nothing
        Dim dv1 As DataView = Nothing
        Dim sCpyshon As String = String.Empty
        Dim sFilename As String
        Dim sTmpFilename As String = String.Empty
        Dim sSQLName As String = String.Empty
        Dim bRet As Boolean
        Dim parrfield As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim ctSAL
        Dim ctAR As Object
        Dim ctAP As Object
        Dim nNumTables As Short
        Dim bOK As Boolean
        Dim rt As Boolean

        Try
            sFilename = Trim(txt0.Text)

            ' An existing row is matched on the full path, so the same file reached by a different
            ' path string is treated as new.
            bRet = FindADORecord(0, 0, dv, "MLB001", "Cpymdb", sFilename, "", False)
            If dv.Count > 0 Then
                sSQLName = dv(0)("Cpynum").ToString()

                If g_nDatabaseType = 0 Then
                    profile.SaveProfileString("Default Mango", "Nr0", sSQLName, "")
                Else
                    profile.SaveProfileString("Default Mango", "Nr1", sSQLName, "")
                End If
            Else
                sFilename = F.GetFilename(txt0.Text)

                ' Only ".mdb" or ".MDB" endings are recognised. Any other casing leaves Cpyshon
                ' and Cpyname empty. For example, "NorthwindTraders.mdb" gives Cpyname
                ' "NorthwindTraders" and the ten-character Cpyshon "NorthwindT".
                If (F.Right(sFilename, 4) = ".mdb") Or (F.Right(sFilename, 4) = ".MDB") Then
                    sTmpFilename = F.Left(sFilename, Len(sFilename) - 4)

                    If Len(sTmpFilename) > 10 Then
                        sCpyshon = F.Left(sTmpFilename, 10)
                    Else
                        sCpyshon = sTmpFilename
                    End If
                End If

                parrfield.SetSQLFields("Cpyshon", sCpyshon, 1)
                parrfield.SetSQLFields("Cpyname", sTmpFilename, 1) '1=text
                parrfield.SetSQLFields("Cpymdb", txt0.Text, 1) '1=text
                ' arrField is not a local variable. It carries the field list built here into
                ' AddData.
                arrField = parrfield.GetSQLFields()

                BLLDF.AddData(0, arrField, "MLB001")

                ' The new row's Cpynum is read back by searching on the same path just inserted.
                ' If nothing is found, sSQLName stays empty and CLng fails later, which shows the
                ' error box.
                rt = FindADORecord(0, 0, dv1, "MLB001", "Cpymdb", txt0.Text, "", False)

                If dv1.Count > 0 Then
                    sSQLName = dv1(0)("Cpynum").ToString()

                    If g_nDatabaseType = 0 Then
                        profile.SaveProfileString("Default Mango", "Nr0", sSQLName, "")
                    Else
                        profile.SaveProfileString("Default Mango", "Nr1", sSQLName, "")
                    End If
                End If

            End If

            ' Connection slot 1 is pointed at the chosen file, so the table checks that follow run
            ' against that company database.
            BLLDF.InitDB(1, Factory, globalvars.g_sServer, txt0.Text, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

            ctAR = New bradeZo.ctAR(g_nDatabaseType, BLLDF)
            nNumTables = globalvarsAR.AR_NUM_TABLES_ML

            ' Each failed check exits early, leaving the form open and the global company number
            ' unchanged.
            bOK = CheckCompanyTablesMango(nNumTables, ctAR)
            If Not (bOK) Then
                Exit Sub
            End If

            ctAP = New bradeZo.ctAP(g_nDatabaseType, BLLDF)
            nNumTables = globalVarsAP.AP_NUM_TABLES_ML

            bOK = CheckCompanyTablesMango(nNumTables, ctAP)
            If Not (bOK) Then
                Exit Sub
            End If

            ctSAL = New bradeZo.ctSalary(g_nDatabaseType, BLLDF)
            nNumTables = g_GlobalVarsSAL.SAL_NUM_TABLES_ML

            bOK = CheckCompanyTablesMango(nNumTables, ctSAL)
            If Not (bOK) Then
                Exit Sub
            End If

            ' Set only after every module's tables pass their check.
            globalvars.g_lSelectedCompanyNr = CLng(sSQLName)

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
