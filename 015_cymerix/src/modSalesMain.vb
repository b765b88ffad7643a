' Starts the desktop application. Main reads settings and license data from the INI and LIC files,
' checks activation and picks the database engine from the settings. It then builds the shared
' data-access, message and date objects before any login takes place. A loop handles Windows or
' form login, opens and repairs the main catalog and lets the user pick a company through
' SelectCompany; that routine opens the company catalog, checks the user's rights and the company
' tables, and prepares a temporary working catalog. InitializeSF then seeds control records,
' report entries and general-ledger settings, and all steps share state through globalvars,
' globalVarsGL, profile and BLLDF, so InitVars must run first and BLLDF must exist before any
' InitDB call.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports fennoNex
Imports quanoNex
Imports vallaTro
Imports bradeZo

''' <summary>
''' The first argument of InitDB, TableExists and ExecuteDataTable selects a connection: 0 is opened
''' on the main catalog, 1 and 2 on the company catalog, and 2 is later reopened on the temporary
''' copy. arrField and arrWhere are shared arrays that each insert or update resets before use.
''' </summary>
Module modSalesMain
    ' ********************************************************************************************
    ' Description:  The sub Main() opens the Databases and starts the corresponding initial window
    ' ********************************************************************************************

    Sub Main()
        ' bCompanyOK ends the login loop once a company has been opened; LoginCounter counts the
        ' passes in which no login succeeded.
        Dim bCompanyOK, bRet As Boolean
        Dim LoginCounter As Integer = 0
        Dim AppTitle As String
        Dim strErrMess As String = ""

        ' Any exception thrown by the startup steps lands in the single Catch at the end, which
        ' shows message 274 and leaves Main.
        Try
            Dim sValue As String

            ' Init global vars
            InitVars()

            'Determine if activation is required
            Select Case CheckOrderID()
                ' CheckOrderID gives 0 for a matching stored code, 1 for demo mode and 2 for a
                ' wrong code, which ends the process at once with End. A value outside 0 to 2
                ' matches no case, so bDemoFlag keeps its previous value and startup goes on.
                Case 0
                    globalvars.bDemoFlag = False
                Case 1
                    globalvars.bDemoFlag = True
                Case 2

                    MsgBox("Activation code invalid." + vbCrLf + "Ending application.", MsgBoxStyle.Information, "cymerix")
                    End
            End Select

            ' By default we have no user (login user) logged in
            globalvars.g_sDBUser = ""
            ' The shared and per-module user names start empty; SelectCompany fills g_sDBUser and,
            ' for module 7, g_sDBUserGL after a successful login check.
            globalvars.g_sDBUserAR = ""
            globalvars.g_sDBUserAP = ""
            globalvars.g_sDBUserGL = ""

            ' Show the starting window
            frmAboutM.Show()
            ' Update paints the splash form straight away, because no message loop runs yet and
            ' the following steps open databases before the window would otherwise redraw.
            frmAboutM.Update()

            'Chose the appropriate version
            AppTitle = GetAppTitle()
            ' bNetFlag is set by SelectVersion, which InitVars calls once the license file has
            ' passed its check, so the flag is already known here.
            If (globalvars.bNetFlag) Then
                globalvars.g_sAppTitle = AppTitle + " v1.0"
            Else
                globalvars.g_sAppTitle = AppTitle + " v1.0"
            End If

            ' Check if SQL is ready
            sValue = profile.ReadProfileString("Options", "SQL_Ready", globalvars.g_sLICName)
            ' Only the exact string "-1" turns on SQL mode; an empty or any other value keeps the
            ' file engine, type 0.
            If (sValue = "-1") Then
                globalvars.g_bSQLReady = True
            Else
                globalvars.g_bSQLReady = False
            End If

            ' Get SQL data
            If CBool(globalvars.g_bSQLReady) Then

                ' Check which database is used
                sValue = profile.ReadProfileString("Inntact Database Settings", "Database", "")

                ' The Database entry maps "1" to type 1 and "2" to type 2; anything else,
                ' including an empty entry, falls back to type 0. Type 1 is the only engine that
                ' tries Windows authentication below, and type 0 is the one whose catalog is
                ' handled as a file path.
                If (sValue = "1") Then
                    g_nDatabaseType = 1
                Else

                    If (sValue = "2") Then

                        g_nDatabaseType = 2

                    Else
                        g_nDatabaseType = 0
                    End If

                End If

            Else
                ' Without SQL_Ready the Database entry is never read, so type 0 is used whatever
                ' it says.
                g_nDatabaseType = 0
            End If


            ' Create the databasefunctionobjects
            BLLDF = New DatabaseFunctionBL(g_nDatabaseType)

            ' These first instances exist before any catalog is open because the login loop needs
            ' g_DataFunctionsDB.CheckWindowsLogin; they are built again once the main catalog is
            ' open and a third time in InitializeSF.
            g_DataFunctions = New DataFunctions(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

            g_DataFunctionsDB = New DataFunctionsDB(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

            ' Create the messageobject
            g_Messages = New calsaVel.Messages(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile)

            ' Create the dataobjects
            g_DateFunctions = New DateFunctions

            ' Set the factory number - this decides about the connection and provider object
            Factory = 2

            ' Each pass tries one login and, on success, opens the main catalog and asks for a
            ' company. The loop ends when bCompanyOK becomes True, or through Exit Do when no
            ' company was chosen and g_lCompanyNr is still 0. The Tag of the splash picture box
            ' works as the success flag: it is set to "OK" here for Windows authentication or the
            ' non-SQL-login engines, and tested at the next If.
            Do

                ' Check if Windows authencication should be used or if a login is necessary
                If g_nDatabaseType = 1 Then
                    ' When type 1 cannot log in with Windows authentication, the splash is hidden,
                    ' the login dialog runs modally and the splash returns; the dialog's outcome
                    ' is read back through the picture box Tag.
                    If (g_DataFunctionsDB.CheckWindowsLogin(globalvars.g_sServer) = False) Then
                        frmAboutM.Hide()
                        frmLogin.ShowDialog()
                        frmLogin.Dispose()
                        frmAboutM.Show()
                        frmAboutM.Update()
                    Else
                        ' This flag is passed as the last argument to every InitDB call, so all
                        ' later connections use Windows authentication once it is set.
                        globalvars.g_bWindowsAuthentication = True
                        frmAboutM.PictureBox1.Tag = "OK"
                    End If
                Else
                    ' We dont need to do anything because we just initiating the DB and no windows authentication is available anyway
                    frmAboutM.PictureBox1.Tag = "OK"
                End If

                If (frmAboutM.PictureBox1.Tag = "OK") Then
                    strErrMess = ""

                    ' For the file engine the catalog is the file path stored under
                    ' General/sMainMDB3; the SQL engines replace it with the catalog name and
                    ' server from the database settings section. Both are read again on every pass
                    ' of the loop.
                    globalvars.g_sInntactCatalog = profile.ReadProfileString("General", "sMainMDB3", "")

                    ' If the database is SQL do we have to do some extra stuff 
                    If g_nDatabaseType <> 0 Then
                        globalvars.g_sInntactCatalog = profile.ReadProfileString("inntact Database Settings", "Catalog", "")
                        globalvars.g_sServer = profile.ReadProfileString("inntact Database Settings", "Server", "")
                    End If

                    ' Check if the main catalog is ok
                    bRet = BLLDF.InitDB(0, Factory, globalvars.g_sServer, globalvars.g_sInntactCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

                    ' Type 1 reports message 216 filled with the catalog name and a fixed code and
                    ' text; types 0 and 2 report message nBase + 113. The same choice is repeated
                    ' when the table check fails.
                    If (Not bRet) Then
                        If g_nDatabaseType = 1 Then
                            strErrMess = g_Messages.ShowMessage(216, New String() {globalvars.g_sInntactCatalog, "100100", "Invalid Catalog setup"})
                        Else
                            strErrMess = g_Messages.ShowMessage(globalvars.nBase + 113)
                        End If
                    Else

                        ' Check if the main tables are ok
                        If Not CheckMainTables(globalvars.NUM_TABLES_MAIN) Then
                            If g_nDatabaseType = 1 Then
                                strErrMess = g_Messages.ShowMessage(216, New String() {globalvars.g_sInntactCatalog, "100100", "Invalid Catalog setup"})
                            Else
                                strErrMess = g_Messages.ShowMessage(globalvars.nBase + 113)
                            End If

                        End If

                    End If

                    ' Show an errormessage if necessary
                    If strErrMess <> "" Then
                        ' End stops the process right away without running any further Visual
                        ' Basic code; the two global objects are cleared first.
                        MsgBox(strErrMess, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                        F = Nothing
                        BLLDF = Nothing

                        End
                    Else

                        ' Create the dataobjects once again because of the now available main catalog
                        g_DataFunctions = New DataFunctions(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

                        g_DataFunctionsDB = New DataFunctionsDB(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

                    End If


                    ' First we check if there are any Companies
                    Dim sSQl As String
                    ' Only the row count of this result decides the next step.
                    sSQl = "SELECT [Cpynum],[Cpyname],[Cpymdb] "
                    sSQl = sSQl & "FROM MLB001 "
                    sSQl = sSQl & "ORDER BY [Cpyname] "

                    Dim vwView As DataView = BLLDF.ExecuteDataTable(0, sSQl).DefaultView

                    ' An empty MLB001 table sets bCompanyOK False without showing any picker; with
                    ' g_lCompanyNr still 0 the loop then exits and Main ends the process below.
                    If vwView.Count <= 0 Then

                        bCompanyOK = False

                    Else

                        ' ShowCompaniesA runs SelectCompany with the INI default company and
                        ' module 7 and passes its result back.
                        bCompanyOK = ShowCompaniesA()

                    End If

                    ' Example: the user cancels the picker on first start, so bCompanyOK is False
                    ' and g_lCompanyNr is 0, and the loop stops. If a company number were already
                    ' set, a False result would start another pass instead.
                    If (Not bCompanyOK And globalvars.g_lCompanyNr = 0) Then
                        Exit Do
                    End If
                Else
                    ' A failed login closes the form and counts the attempt. Message 29 appears
                    ' only when the counter is exactly 4; the loop keeps going, and later failures
                    ' bring no further message.
                    frmLogin.Close()
                    bCompanyOK = False
                    LoginCounter += 1
                    If LoginCounter = 4 Then
                        strErrMess = g_Messages.ShowMessage(29)
                        Beep()
                        MsgBox(strErrMess, MsgBoxStyle.OkOnly, globalvars.g_sAppTitle)
                    End If
                End If
            Loop While bCompanyOK = False

            ' We get here after the login form has been closed
            ' If someone clicked the Cancel Button we quit here
            If (Not bCompanyOK) Then

                ' Reached when the loop ended through Exit Do, for example after a cancelled
                ' company selection.
                F = Nothing
                BLLDF = Nothing
                End
            End If

            ' The splash is shown again because the login and company dialogs may have hidden it,
            ' and it stays visible while InitializeSF runs.
            frmAboutM.Show()
            frmAboutM.Update()
            frmAboutM.TopMost = False

            ' Initialize the rest - frmAbout is closing here...
            InitializeSF(False)

            ' Setting the default instance to Nothing clears the form stored by My.Forms.
            frmAboutM.Dispose()
            frmAboutM = Nothing

            ' The backing field is tested instead of frmAboutM because reading the
            ' default-instance property would create a fresh form when none exists.
            If My.Forms.m_frmAboutM Is Nothing Then
            Else
                frmAboutM.Hide()
            End If

        Catch ex As Exception

            ' The message is shown with an empty caption, and Main then returns normally.
            MsgBox(g_Messages.ShowMessage(274), MsgBoxStyle.Information, "")

        End Try

    End Sub
    Private Function CheckOrderID() As Short
        ' ********************************************************************************************
        ' Purpose:     Checks if ActivationCode in inntact.ini is correct
        '
        ' Calling sub: "Main"
        ' Returns:     0 = code equal, 1 = code empty, 2 = code incorrect
        ' ********************************************************************************************
        Dim strCode As String = String.Empty
        Dim strEncCode As String = String.Empty
        Dim sCode As String = String.Empty
        Dim sEncCode As String = String.Empty

        Try

            ' A non-empty stored code is compared, trimmed on both sides, with the code that
            ' ReturnActivationCode produces for the fixed string argument.
            sCode = profile.ReadProfileString("AC", "ActivationCode", "")

            If Trim(sCode) <> "" Then
                sEncCode = ReturnActivationCode("cymerix")
                If Trim(sCode) = Trim(sEncCode) Then
                    CheckOrderID = 0
                Else
                    CheckOrderID = 2
                End If
            Else
                ' With no stored code the activation dialog decides the result: its ReturnID
                ' property becomes the return value and is read before the form is disposed.
                frmActivation.ShowDialog()
                CheckOrderID = frmActivation.ReturnID
                frmActivation.Dispose()

            End If

        Catch ex As Exception

        End Try

    End Function
    Private Sub InitVars()
        Dim sPath As String = String.Empty

        Try
            ' The INI path has to be set before anything else, since every profile read in this
            ' procedure and in Main uses it.
            profile.INIFilename = GetWindowsInntactIni()
            ' Get the application path - this is a vital information - we go directly here - if this fails we do not start inntact
            globalvars.g_sAppPath = System.Windows.Forms.Application.StartupPath
            ' The trailing backslash lets the other paths be built by plain concatenation, as with
            ' the language and report paths below.
            If Not Right(globalvars.g_sAppPath, 1) = "\" Then globalvars.g_sAppPath = globalvars.g_sAppPath + "\"

            sPath = profile.INIFilename
            sPath = Replace(sPath, "INNTACT.INI", "INNTACT.LIC", 1, -1, CompareMethod.Binary)

            ' sPath is empty only when GetWindowsInntactIni returned an empty path; then the LIC
            ' name comes from iniVars instead.
            If (sPath <> "") Then
                ' "Always in the WindowsFolder
                globalvars.g_sLICName = sPath

            Else
                ' "Or always in the AppPath ?
                globalvars.g_sLICName = iniVars.GetLicName.ToString
            End If


            'Get user info from LIC file 
            globalvars.g_sDateFormat = iniVars.GetDateFormat
            ' These formats are read once for the whole run; CreateutField instances later receive
            ' g_sDateFormat.
            globalvars.g_sYearFormat = iniVars.GetYearInfo
            globalvars.g_sDateChar = iniVars.GetDateChar
            globalvars.g_sDecimalChar = iniVars.GetDecimalChar
            F.SetDecimal = globalvars.g_sDecimalChar


            globalvars.g_sThousandChar = iniVars.GetThousandChar

            globalvars.g_nDecimalDigits = iniVars.GetDecimalDigits

            'Read definitions for LNG and RPL files
            ' Get the application title of the executables - We replace this to get the filename as in the VBP
            globalvars.g_sAppRootName = [Assembly].GetExecutingAssembly.GetName.Name


            ' An empty LNGFiles entry uses the application path, which already ends in a
            ' backslash; any other value gets one appended.
            globalvars.sLNGPath = Trim(profile.ReadProfileString("Path Settings", "LNGFiles", ""))

            If globalvars.sLNGPath = "" Then
                globalvars.sLNGPath = globalvars.g_sAppPath
            Else
                If Not Right(globalvars.sLNGPath, 1) = "\" Then globalvars.sLNGPath = globalvars.sLNGPath + "\"
            End If

            ' Which language did the user choose the last 
            globalvars.g_nLangNr = F.GVal(profile.ReadProfileString("Language", "UserLang", ""))
            ' By default language '1' is used else we set it to be english
            If globalvars.g_nLangNr <= 0 Then globalvars.g_nLangNr = 1

            ' The language number is part of each file name. Example: sLNGPath "C:\App\" and
            ' language 2 give "C:\App\" & MESS_LANG_TITLE & ".2ML" for messages and the assembly
            ' name & ".2FL" for form texts.
            globalvars.g_sMessLngFile = globalvars.sLNGPath & globalvars.MESS_LANG_TITLE & "." & globalvars.g_nLangNr & "ML"

            ' Set the general language file
            globalvars.g_sFrmLngFile = globalvars.sLNGPath & globalvars.g_sAppRootName & "." & globalvars.g_nLangNr & "FL"

            ' If we get here the language files are ok
            globalvars.g_bLngFileOK = True

            'Set the path for the printing files
            sPath = Trim(profile.ReadProfileString("Path Settings", "LLFiles", ""))
            ' The LL, RPT, AltRPT and HLP paths follow the same rule: an empty entry takes the
            ' application path, and a set one is trimmed and gets a trailing backslash when it
            ' lacks one.
            If sPath = "" Then
                globalvars.sLLPath = globalvars.g_sAppPath
            Else
                globalvars.sLLPath = sPath
                If Not Right(globalvars.sLLPath, 1) = "\" Then globalvars.sLLPath = globalvars.sLLPath + "\"
            End If

            'Set the path for the printing files
            sPath = Trim(profile.ReadProfileString("Path Settings", "RPTFiles", ""))
            If sPath = "" Then
                globalvars.sRPTPath = globalvars.g_sAppPath
            Else
                globalvars.sRPTPath = sPath
                If Not Right(globalvars.sRPTPath, 1) = "\" Then globalvars.sRPTPath = globalvars.sRPTPath + "\"
            End If

            'Set the path for the Alternative printing files
            sPath = Trim(profile.ReadProfileString("Path Settings", "AltRPTFiles", ""))
            If sPath = "" Then
                globalvars.sAltRPTPath = globalvars.g_sAppPath
            Else
                globalvars.sAltRPTPath = sPath
                If Not Right(globalvars.sAltRPTPath, 1) = "\" Then globalvars.sAltRPTPath = globalvars.sAltRPTPath + "\"
            End If

            'Set the path for the Hilfe text files
            sPath = Trim(profile.ReadProfileString("Path Settings", "HLPFiles", ""))
            If sPath = "" Then
                globalvars.sHLPPath = globalvars.g_sAppPath
            Else
                globalvars.sHLPPath = sPath
                If Not Right(globalvars.sHLPPath, 1) = "\" Then globalvars.sHLPPath = globalvars.sHLPPath + "\"
            End If

            ' Dir returns an empty string when the LIC file does not exist. A missing file, or one
            ' that fails CheckLicenseFile, ends the process with message nBase + 249; only a file
            ' that passes reaches SelectVersion.
            If Dir(globalvars.g_sLICName) <> "" Then

                ' Check if valid license file 
                If CheckLicenseFile() = False Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(globalvars.nBase + 249), MsgBoxStyle.Critical, "")
                    End
                End If

                ' Version information
                SelectVersion()


            Else

                ' Close here - No LIC file found !
                Beep()
                MsgBox(g_Messages.ShowMessage(globalvars.nBase + 249), MsgBoxStyle.Critical, "")
                End
            End If

        Catch
            ' LICPath nicht korrekt gesetzt in inntact.ini

        End Try

    End Sub

    ''' <summary>
    ''' Adds one UserInfo row for the current module, login name, machine, Windows user, LIC file
    ''' name and LIC folder, unless a row with the same values already exists. An empty value leaves
    ''' its condition out of the WHERE clause, so the lookup then matches rows with any value in
    ''' that column and no row is added. Errors are ignored.
    ''' </summary>
    Sub WriteUserInfo()
        Dim sComputer, sLic, sLicPath As String
        Dim vwData As DataView
        Dim sUsername As String
        Dim sSQl As String
        Dim CLS As CreateutField

        Try
            sComputer = System.Environment.MachineName
            sUsername = System.Environment.UserName

            ' The LIC path is split into file name and folder, which are stored in separate
            ' columns.
            sLic = F.GetFilename(globalvars.g_sLICName)
            sLicPath = F.GetPath(globalvars.g_sLICName)

            'Criteria
            sSQl = "SELECT * FROM UserInfo "
            sSQl = sSQl + "WHERE ((UserInfo.modulename='" & F.CheckForQuote(globalvars.FAPP_SIGN) & "')) "
            If globalvars.g_sLoginName <> "" Then sSQl = sSQl + "AND ((UserInfo.username='" & F.CheckForQuote(globalvars.g_sLoginName) & "')) "
            If sComputer <> "" Then sSQl = sSQl + "AND ((UserInfo.computername='" & F.CheckForQuote(sComputer) & "')) "
            If sUsername <> "" Then sSQl = sSQl + "AND ((UserInfo.loginname='" & F.CheckForQuote(sUsername) & "')) "
            If sLic <> "" Then sSQl = sSQl + "AND ((UserInfo.licfile='" & F.CheckForQuote(sLic) & "')) "
            If sLicPath <> "" Then sSQl = sSQl + "AND ((UserInfo.licpath='" & F.CheckForQuote(sLicPath) & "')) "

            vwData = New DataView

            vwData = BLLDF.ExecuteDataTable(0, sSQl).DefaultView

            ' The third argument of SetSQLFields is 1 for every text value here; CreateReportCard
            ' uses 0 for numbers and 2 for a date.
            If vwData.Count = 0 Then

                'Get the data fields to be added/updated
                CLS = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                CLS.SetSQLFields("modulename", globalvars.FAPP_SIGN, 1)
                CLS.SetSQLFields("username", globalvars.g_sLoginName, 1)
                CLS.SetSQLFields("computername", sComputer, 1)
                CLS.SetSQLFields("loginname", sUsername, 1)
                CLS.SetSQLFields("licfile", sLic, 1)
                CLS.SetSQLFields("licpath", sLicPath, 1)

                ' arrField is shared with other procedures, so it is cleared before the new field
                ' list is fetched for AddData.
                arrField = Nothing
                arrField = CLS.GetSQLFields()
                BLLDF.AddData(0, arrField, "UserInfo")


            End If

        Catch ex As Exception
        End Try
    End Sub


    Sub OpenTempDB()
        '******************************************************************************
        ' Description:
        ' This sub copies the INNTACT.Mdb to a temporary Mdb and opens it afterwards.
        ' Note: This code is used by all modules.
        '******************************************************************************
        Dim sTempDB, sPath As String
        Dim bRet As Boolean


        Try

            ' The file engine gets a private copy of the main catalog opened as connection 2; the
            ' SQL engines open the server's tempdb catalog on that connection instead.
            If g_nDatabaseType = 0 Then
                'Copy the user specific DB. so everyone generates his/her own questionaire from an identical DB
                sTempDB = System.IO.Path.GetTempFileName()
                'delete temp files from previuos runs
                Try
                    ' Copies left by earlier runs end in "tmpado.mdb" and match this pattern; Kill
                    ' throws when nothing matches, which the inner Catch swallows.
                    Kill(F.GetPath(sTempDB) & "*TMPado.*")
                Catch ex As Exception

                End Try
                If Right(sTempDB, 1) = vbNullChar Then sTempDB = Left(sTempDB, Len(sTempDB) - 1)
                sPath = sTempDB
                ' The placeholder is deleted and "ado.mdb" appended, so "C:\Temp\tmpA1.tmp"
                ' becomes "C:\Temp\tmpA1.tmpado.mdb", a name the cleanup pattern above matches on
                ' the next run.
                Kill(sPath)
                sTempDB = Trim(sTempDB) + "ado.mdb"

                ' For type 0, g_sInntactCatalog holds the main catalog's file path, so this copies
                ' the whole catalog file.
                FileCopy(globalvars.g_sInntactCatalog, sTempDB)

                globalvars.g_sTempDB = sTempDB

                bRet = BLLDF.InitDB(2, Factory, globalvars.g_sServer, globalvars.g_sTempDB, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                BLLDF.TableExists(2, "inntactTest")
            Else
                bRet = BLLDF.InitDB(2, Factory, globalvars.g_sServer, "tempdb", globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Function ShowCompaniesA() As Boolean

        'Show the companies
        Dim Sql As String
        Dim TheView As DataView
        Dim bCompanyOK As Boolean

        Try

            ' First we check if there are any Companies
            ' Company data
            Sql = "SELECT [MLB001].[Cpynum] "
            Sql = Sql & "FROM [MLB001] "

            ' The query result is only tested for Nothing before SelectCompany is called with the
            ' INI default company and module 7. An exception returns False, the Boolean default.
            TheView = BLLDF.ExecuteDataTable(0, Sql).DefaultView

            If Not TheView Is Nothing Then
                bCompanyOK = SelectCompany(True, 7)
            Else
                bCompanyOK = False
            End If

            Return bCompanyOK

        Catch ex As Exception


        End Try

    End Function

    Function SelectCompany(ByVal bWhat As Boolean, Optional ByVal nWhatModule As Short = 7) As Boolean
        '*******************************************************************************
        'Purpose: Provide the possibility to select the company

        'Parameter:
        'ByVal bWhat: if true -> read the default company from INI file and open the company
        '             if false -> immedietly display the company form

        'nWhatModule: Set a subset of user, e.g. for Applications Finance/Relocation, Payroll/Timemanagement
        '             since new login system (GL cashbook) fianace could be a subset of Finance

        'Returns:     True, if company has been selected, else false
        '*******************************************************************************
        Dim bOK As Boolean = False
        Dim vwCompanies As DataView
        Dim lUserNr As Long
        Dim sNewCompanyName, sNewCompanyCurrency As String
        Dim sDBString As String
        Dim lCompanyNr As Long = 0
        Dim sCompanyPath As String
        Dim sNewCompanyMDB As String
        Dim sSql As String

        Dim strErrMess As String = ""

        Try

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Set the default company on the selected company for now
            lCompanyNr = globalvars.g_lSelectedCompanyNr

            ' We are capable of having the same user working in different companies
            ' without having to login into every company. If we want that behaviour we can set
            ' "UserSpecificLogin=0" (by default its =1...)
            ' We have to reset some variables depending on that value
            If bWhat Then

                ' Check if a default company is defined
                Dim sDefComp As String = Trim(profile.ReadProfileString("Default Company", "Nr", ""))
                ' A stored default replaces the current selection; a non-numeric value makes CLng
                ' throw, which the outer Catch turns into a False result.
                If sDefComp <> "" Then
                    globalvars.g_lSelectedCompanyNr = CLng(sDefComp)
                Else
                    ' App user could select the company so nothing to do here
                End If

                '******************************************
                'Default Comany exist
                '******************************************
                If globalvars.g_lSelectedCompanyNr > 0 Then
                    ' For a default company that no longer exists, the selection is reset to 0
                    ' whichever answer is given; Yes to the first question also blanks the INI
                    ' entry. No to the second question leaves with bOK still False.
                    If g_DataFunctionsDB.DefaultCompanyExist(globalvars.g_lSelectedCompanyNr) = False Then
                        Beep()
                        If MsgBox(g_Messages.ShowMessage(278) & vbCrLf & g_Messages.ShowMessage(279), MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, globalvars.g_sAppTitle) = MsgBoxResult.Yes Then
                            profile.SaveProfileString("Default Company", "Nr", "", "")
                            globalvars.g_lSelectedCompanyNr = 0
                        Else
                            globalvars.g_lSelectedCompanyNr = 0
                        End If

                        If MsgBox(g_Messages.ShowMessage(275), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, globalvars.g_sAppTitle) = MsgBoxResult.Yes Then
                            frmCompanies.LoadCompanies()
                        Else
                            globalvars.g_lSelectedCompanyNr = 0
                            Exit Function
                        End If
                    End If
                    '******************************************
                    'No Default Comany
                    '******************************************
                    ' No defaultcompany has been found
                Else
                    ' LoadCompanies fills the company form before it is shown modally further
                    ' below.
                    frmCompanies.LoadCompanies()

                End If

            Else
                frmCompanies.LoadCompanies()

            End If

            ' Tested through the backing field so that no new default instance of the form is
            ' created just to hide it.
            If My.Forms.m_frmAbout Is Nothing Then
            Else
                frmAbout.Hide()
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            '*** Select company if no default company was found...
            If globalvars.g_lSelectedCompanyNr = 0 Or Not bWhat Then
                frmCompanies.ShowDialog()
                frmCompanies.Dispose()
            End If

            '************************************************************************
            ' Open the databases
            ' Catalog could be changed per company - e.g. per project
            '************************************************************************
            If globalvars.g_lSelectedCompanyNr <> lCompanyNr Then

                ' Company data
                sSql = "SELECT [MLB001].[Cpynum],[MLB001].[Cpymdb],[MLB001].[Cpyname],[MLB001].[Cpycurr],[MLB001].[CpyVATonPayment] "
                sSql = sSql & "FROM [MLB001] "
                ' The Long company number is concatenated without quotes.
                sSql = sSql & "WHERE (([MLB001].[Cpynum]=" & globalvars.g_lSelectedCompanyNr & ")) "

                vwCompanies = BLLDF.ExecuteDataTable(0, sSql).DefaultView

                ' Set the global variables
                If vwCompanies.Count > 0 Then

                    sNewCompanyName = vwCompanies.Item(0).Item("Cpyname").ToString
                    sNewCompanyMDB = vwCompanies.Item(0).Item("Cpymdb").ToString
                    If g_nDatabaseType = 0 Then

                        sCompanyPath = F.GetPath(globalvars.g_sInntactCatalog)
                        ' For the file engine, a relative Cpymdb is resolved against the folder of
                        ' the main catalog. A value with a drive colon or a leading "\\" or "/" is used
                        ' as is. F.GetPath must end in a backslash because no separator is added.
                        If (sNewCompanyMDB <> "") And InStr(sNewCompanyMDB, ":") = 0 And F.Left(sNewCompanyMDB, 2) <> "\\" And F.Left(sNewCompanyMDB, 1) <> "/" Then
                            sDBString = sCompanyPath & sNewCompanyMDB
                        Else
                            sDBString = sNewCompanyMDB
                        End If
                    Else

                        ' The SQL engines use only the base file name as catalog name:
                        ' "D:\Data\Firm01.mdb" gives "Firm01.mdb" and then "Firm01". The last four
                        ' characters are always cut, so a name shorter than four characters makes
                        ' Left throw and the function return False.
                        sNewCompanyMDB = F.GetFilename(sNewCompanyMDB)
                        sDBString = Left(sNewCompanyMDB, Len(sNewCompanyMDB) - 4)
                    End If

                    ' globalVarsGL gets the catalog before the login check, so it holds the new
                    ' value even when the check fails; globalvars.g_sCompanyCatalog changes only
                    ' on success further below.
                    globalVarsGL.g_sCompanyCatalog = sDBString

                    sNewCompanyCurrency = vwCompanies.Item(0).Item("Cpycurr").ToString

                    ' VATonPayment
                    Try
                        ' A DBNull or non-Boolean value cannot be converted and leaves the flag
                        ' False.
                        globalVarsGL.g_bVATonPaymentFlag = vwCompanies.Item(0).Item("CpyVATonPayment")
                    Catch ex As Exception
                        globalVarsGL.g_bVATonPaymentFlag = False
                    End Try

                    ' An empty currency code falls back to "CHF".
                    If CDbl(F.Length(sNewCompanyCurrency)) <= 0 Then
                        sNewCompanyCurrency = "CHF"
                    End If

                    ' Open the necessary databases
                    bOK = BLLDF.InitDB(2, Factory, globalvars.g_sServer, sDBString, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

                    ' Test/Set access rights for this User
                    ' Check if there is a password for this user - The password is company specific ! If the user does not
                    ' exist in the Companies ADO table it will be created when verifying the login.
                    lUserNr = CheckLogin(globalvars.g_lSelectedCompanyNr, sNewCompanyName, nWhatModule)

                    ' Return is the Boolean "TheProgramm has rights to access this company
                    ' If Number ID then this user can use thus program else the answer is
                    ' NO (return is 0) so he cant use this program.
                    ' All other return values are still Numbers but not 0. 0=Bool:False
                    bOK = (lUserNr <> 0)
                    If lUserNr <> 0 Then
                        ' User numbers are stored as Short; a value above 32767 raises an
                        ' overflow, which ends the function with False.
                        globalvars.g_lUserNr = CShort(lUserNr)
                        globalvars.g_sDBUser = globalvars.g_sTempDBUser

                        ' Only modules 5, 6 and 7 keep their own copy of user name and number; any
                        ' other nWhatModule sets just the shared g_sDBUser and g_lUserNr.
                        Select Case nWhatModule
                            Case 5
                                globalvars.g_sDBUserAR = globalvars.g_sDBUser
                                globalvars.g_lUserNrAR = CShort(lUserNr)

                            Case 6
                                globalvars.g_sDBUserAP = globalvars.g_sDBUser
                                globalvars.g_lUserNrAP = CShort(lUserNr)

                            Case 7

                                globalvars.g_sDBUserGL = globalvars.g_sDBUser
                                globalvars.g_lUserNrGL = CShort(lUserNr)

                        End Select

                    End If

                    ' The company globals are switched only for a successful login to a company
                    ' other than the current one.
                    If bOK And globalvars.g_lCompanyNr <> globalvars.g_lSelectedCompanyNr Then

                        ' Copy to the right string 
                        globalvars.g_lCompanyNr = globalvars.g_lSelectedCompanyNr
                        globalvars.g_sCompanyName = sNewCompanyName
                        globalvars.g_sCompanyCurrency = sNewCompanyCurrency
                        globalvars.g_sCompanyCatalog = sDBString

                        ' Short rounding Format
                        globalvars.g_lCurrencyFormat = F.GVal(g_DataFunctionsDB.ReturnCurrencyInfo(globalvars.g_sCompanyCurrency, 4))
                        'The global var "g_nRoundingFlag is used in OP calculations
                        globalvars.g_nRoundingFlag = CInt(F.GVal(g_DataFunctionsDB.ReturnFormatInfo(globalvars.g_lCurrencyFormat, 0)))

                        ' Open the necessary databases
                        bOK = BLLDF.InitDB(1, Factory, globalvars.g_sServer, sDBString, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

                        If Not bOK Then
                            strErrMess = g_Messages.ShowMessage(216, New String() {sDBString, "100100", "Invalid Catalog setup"})
                        Else
                            ' The company connection string is captured right after connection 1
                            ' opened on the new catalog; InitializeSF later builds its own
                            ' connection from the same helper class.
                            Dim oDAConnection As fennoNex.DbCompanyHelperDA = New fennoNex.DbCompanyHelperDA()
                            globalvars.g_sCompanyString = oDAConnection.ConnectionString

                            ' Check if the company catalog is ok
                            If Not CheckCompanyTables() Then
                                ' A table problem appends message 53 to the catalog message.
                                strErrMess = g_Messages.ShowMessage(216, New String() {sDBString, "100100", "Invalid Catalog setup"}) & " " & g_Messages.ShowMessage(53)
                            End If
                        End If

                        ' Show an errormessage if necessary
                        If strErrMess <> "" Then
                            MsgBox(strErrMess, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                            bOK = False
                            ' At this point the company globals above already name the new
                            ' company, although the function returns False.
                            Exit Function
                        End If

                        ' The temporary working catalog is prepared only after the company catalog
                        ' passed its checks.
                        OpenTempDB()
                    End If
                End If
            End If

            Return bOK


        Catch ex As Exception


        End Try

    End Function


    ''' <summary>
    ''' Checks tables 1 to nTables of the main table list on connection 0. The first missing table
    ''' triggers a single MainDB.InitDB on the main catalog, then each missing table is created; the
    ''' loop stops at the first failed creation, returning False. Example: with three tables and
    ''' only the second missing, InitDB runs once, table 2 is created and the result stays True.
    ''' </summary>
    Private Function CheckMainTables(ByVal nTables As Integer) As Boolean
        Dim i As Integer = 0
        Dim MainDB As ctMain = Nothing
        Dim sTable As String = String.Empty
        Dim bCreateMainTables As Boolean = False


        Try

            CheckMainTables = True

            MainDB = New ctMain(g_nDatabaseType)

            For i = 1 To nTables
                sTable = MainDB.GetTableNames(0, i)

                If Not BLLDF.TableExists(0, sTable) Then
                    If Not bCreateMainTables Then

                        MainDB.InitDB(0, Factory, globalvars.g_sServer, globalvars.g_sInntactCatalog, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)
                    End If
                    CheckMainTables = MainDB.CreateMainTable(sTable)
                    bCreateMainTables = True
                End If

                If Not CheckMainTables Then Exit For
            Next

        Catch ex As Exception


        End Try
    End Function

    ''' <summary>
    ''' Same pattern for the company tables on connection 1, except that ct is late-bound, empty
    ''' names from GetTableNames are skipped and no extra InitDB is made before creating.
    ''' </summary>
    Private Function CheckCompanyTables1(ByVal nTables As Integer, ByVal ct As Object) As Boolean
        Dim i As Integer = 0
        Dim sTable As String = String.Empty

        Try

            CheckCompanyTables1 = True

            ' We create the necessery tables
            For i = 1 To nTables
                sTable = ct.GetTableNames(1, i)
                If sTable <> "" Then
                    If BLLDF.TableExists(1, sTable) = False Then
                        CheckCompanyTables1 = ct.CreateCompanyTable(sTable)
                    End If
                End If
                If Not CheckCompanyTables1 Then Exit For
            Next

        Catch ex As Exception


        End Try
    End Function

    ''' <summary>
    ''' Validates the LIC file by a checksum: every character of every line not starting with
    ''' "LicenseNumber" adds its character code times one digit of a fixed 12-digit weight string,
    ''' and the total must equal the stored LicenseNumber. The weight position runs on across lines
    ''' and wraps after the twelfth digit, so the 13th counted character reuses the first weight. A
    ''' read error or mismatch returns False.
    ''' </summary>
    Function CheckLicenseFile() As Boolean
        Dim sCheck As Double
        Dim dLicenseNr As Double
        Dim nChar, nCnt As Integer
        Dim sFrmCode, sString As String
        Dim fp As StreamReader

        Try

            sString = profile.ReadProfileString("User", "LicenseNumber", globalvars.g_sLICName)

            ' An empty LicenseNumber exits the Try, leaving the result False.
            If sString.Length <= 0 Then Exit Try


            dLicenseNr = Val(sString)

            sFrmCode = "006332"
            sFrmCode = sFrmCode + "400399"

            ' The file is read with the system's default ANSI code page, so Asc works on
            ' characters decoded with that page.
            fp = New StreamReader(globalvars.g_sLICName, System.Text.Encoding.Default)

            Do
                sString = fp.ReadLine()

                If F.Left(sString, 13) = "LicenseNumber" Then
                Else
                    For nChar = 1 To Len(sString)
                        nCnt += 1
                        If nCnt > Len(sFrmCode) Then nCnt = 1
                        sCheck = sCheck + (Asc(Mid(sString, nChar, 1)) * Val(Mid(sFrmCode, nCnt, 1)))
                    Next
                End If

            Loop Until fp.Peek() = -1

            If sCheck = dLicenseNr Then CheckLicenseFile = True

        Catch ex As Exception
            CheckLicenseFile = False
            Exit Function
        End Try
    End Function


#Region "Version Settings"

    ''' <summary>
    ''' Reads feature switches from the LIC file through ReadProfileString1(file, section, key).
    ''' Each switch is True only for the exact text "-1"; keys read through Trim also accept
    ''' surrounding spaces, the others do not. Some flags are fixed regardless of the file:
    ''' bGermanyFlag and g_bCCCOFlag are False, g_bSinglePaymentBooking and g_bAgedOPList True. An
    ''' error stops the remaining reads.
    ''' </summary>
    Sub SelectVersion()
        Dim sKey As String
        Dim sReadString As String

        Try

            '\\\\\\\\ LITE \\\\\\\\
            sKey = "Product"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Version", sKey)
            ' Only the exact value "lite" sets bLite; any other text, including an empty one,
            ' clears it.
            If sReadString = "lite" Then
                globalvars.bLite = True
            Else
                globalvars.bLite = False
            End If

            '\\\\\\\\ NETWORK \\\\\\\\
            sKey = "Network"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Version", sKey)
            If sReadString = "-1" Then
                globalvars.bNetFlag = True
            Else
                globalvars.bNetFlag = False
            End If

            globalvars.bGermanyFlag = False

            sKey = "KBS"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bSPF = True
            Else
                globalvars.g_bSPF = False
            End If

            '\\\\\\\\ COMPANY NAME \\\\\\\\
            sKey = "Company/Name"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "User", sKey)
            ' User name and license number are copied only when present, so an empty entry keeps
            ' the previous value.
            If Len(sReadString) > 0 Then
                globalvars.sUser = sReadString
            End If

            '\\\\\\\\ LICENCE NR. \\\\\\\\
            sKey = "LicenseNumber"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "User", sKey)
            If Len(sReadString) > 0 Then
                globalvars.sLICNr = sReadString
            End If

            ' Duplicated address allowed
            sKey = "Duplicated addresse"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bDuplicated_addresses = True
            Else
                globalvars.g_bDuplicated_addresses = False
            End If

            sKey = "Show children and parents addresses"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bShow_children_and_parents_addresses = True
            Else
                globalvars.g_bShow_children_and_parents_addresses = False
            End If

            ' Update SPF Addresses
            sKey = "Update SPF Address"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bUpdateSPFAddress = True
            Else
                globalvars.g_bUpdateSPFAddress = False
            End If

            sKey = "Evnora"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bEvnora = True
            Else
                globalvars.g_bEvnora = False
            End If

            ' Signer addresses
            sKey = "signer"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bSigner = True
            Else
                globalvars.g_bSigner = False
            End If

            ' Show CRLF ?
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", "ShowCRLF"))
            ' This read and the other trimmed ones accept "-1" with surrounding spaces; untrimmed
            ' keys such as Webshop need the bare "-1".
            If sReadString = "-1" Then
                globalvars.g_bShowCRLF = True
            Else
                globalvars.g_bShowCRLF = False
            End If

            ' Statistik Button ?
            sKey = "ShowStatistikButton"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bShowStatistikButton = True
            Else
                globalvars.g_bShowStatistikButton = False
            End If

            '\\\\\\\\ PROPERTY MANAGEMENT \\\\\\\\
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", "Objekt Management"))
            If sReadString = "-1" Then
                globalvars.g_bObjektManagement = True
            Else
                globalvars.g_bObjektManagement = False
            End If

            '\\\\\\\\ TIMEMANAGEMENT \\\\\\\\
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", "Timemanagement"))
            If sReadString = "-1" Then
                globalvars.bTimeManagementOK = True
            Else
                globalvars.bTimeManagementOK = False
            End If

            ' Tapi ?
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", "TAPI"))
            If sReadString = "-1" Then
                globalvars.g_bTAPI = True
            Else
                globalvars.g_bTAPI = False
            End If

            ' Prirevia ?
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", "Prirevia"))
            If sReadString = "-1" Then
                globalvars.g_bPrirevia = True
            Else
                globalvars.g_bPrirevia = False
            End If

            '\\\\\\\\ CCCO UNDBUNDLE  \\\\\\\\
            globalvars.g_bCCCOFlag = False

            sKey = "Lanlera"
            sReadString = Trim(profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey))
            If sReadString = "-1" Then
                globalvars.g_bLanlera = True
            Else
                globalvars.g_bLanlera = False
            End If

            sKey = "Webshop"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Options", sKey)
            If sReadString = "-1" Then
                globalvars.g_bWebshop = True
            Else
                globalvars.g_bWebshop = False
            End If


            '*******************************************************
            ' General variables
            '*******************************************************
            globalvars.g_bSinglePaymentBooking = True
            globalvars.g_bAgedOPList = True

            '\\\\\\\\ PH VERSION \\\\\\\\
            sKey = "PH"
            sReadString = profile.ReadProfileString1(globalvars.g_sLICName, "Version", sKey)
            If sReadString = "-1" Then
                globalvars.g_bPH = True
            Else
                globalvars.g_bPH = False
            End If

        Catch


        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Adds three control rows to MLCTF on connection 1 when missing: the current date as short
    ''' date text, the application title and the text "True", then seeds the list entries. Lookups
    ''' search for the code with a "::" prefix, while the inserted Code has none.
    ''' </summary>
    Private Sub SetCTFDataCRM()
        Dim TheView As New DataView
        Dim bExist As Boolean
        Dim CLS As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Try

            bExist = FindADORecord(0, 1, TheView, "MLCTF", "Code", "::ADDDT", "", False)

            If Not bExist Then
                CLS.SetSQLFields("Code", "ADDDT", 1)
                CLS.SetSQLFields("Text", Now.ToShortDateString, 1)
                arrField = Nothing
                arrField = CLS.GetSQLFields
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            bExist = FindADORecord(0, 1, TheView, "MLCTF", "Code", "::ADDVR", "", False)
            If Not bExist Then
                CLS.SetSQLFields("Code", "ADDVR", 1)
                CLS.SetSQLFields("Text", globalvars.g_sAppTitle, 1)
                arrField = Nothing
                arrField = CLS.GetSQLFields
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            bExist = FindADORecord(0, 1, TheView, "MLCTF", "Code", "::ADDOK", "", False)
            If Not bExist Then
                CLS.SetSQLFields("Code", "ADDOK", 1)
                CLS.SetSQLFields("Text", "True", 1)
                arrField = Nothing
                arrField = CLS.GetSQLFields
                BLLDF.AddData(1, arrField, "MLCTF")
            End If

            SetupListsCRM()


        Catch


        End Try
    End Sub

    ''' <summary>
    ''' Seeds nine MLCTF codes, each naming a list, label or card file; codes that already exist are
    ''' left untouched. Index 0 of sPath stays empty because the loop starts at 1.
    ''' </summary>
    Public Sub SetupListsCRM()
        Dim sPath() As String
        Dim i As Short
        Dim Crd As String
        Dim CLS As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim TheView As New DataView
        Dim bExist As Boolean

        Try
            ReDim sPath(9)

            sPath(1) = "ADDRESS.LST"
            sPath(2) = "CONTACT.LST"
            sPath(3) = "ADDRESS.LBL"
            sPath(4) = "CONTACT.LBL"
            sPath(5) = "ADRS.CRD"
            sPath(6) = "CONTACT.CRD"
            sPath(7) = "CUSTOMER.CRD"
            sPath(8) = "SUPPLIER.CRD"
            sPath(9) = "DOCUMENT.LST"

            ' Example: i = 1 gives "ADDR" & Right("001", 2) = "ADDR01" paired with "ADDRESS.LST";
            ' i = 9 gives "ADDR09" paired with "DOCUMENT.LST".
            For i = 1 To 9
                Crd = "ADDR" & F.Right("00" & Format(i), 2)
                bExist = FindADORecord(0, 1, TheView, "MLCTF", "Code", "::" & Crd, "", False)
                If Not bExist Then

                    CLS.SetSQLFields("Code", Crd, 1)
                    CLS.SetSQLFields("Text", sPath(i), 1)
                    arrField = Nothing
                    arrField = CLS.GetSQLFields
                    BLLDF.AddData(1, arrField, "MLCTF")
                End If
            Next i

        Catch


        End Try
    End Sub

    Public Function GetWindowsInntactIni()
        Dim WinDirVar As String

        Dim lastBackslash As Integer

        Dim userFolder As String = String.Empty

        Dim myDir As String = String.Empty
        Dim iniPath As String = String.Empty
        Dim licPath As String = String.Empty
        Dim drive As String = String.Empty

        Dim userName As String = String.Empty

        Dim csidlPath As String = ""
        Dim windowsPath As String = ""
        Dim windowsFolder As String = ""


        Try

            userFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            If userFolder <> String.Empty Then

                ' Correct for example C if windows is on drive D
                userFolder = userFolder.Substring(0, (userFolder.LastIndexOf("\")))
                ' userName keeps the whole parent path here; only its last segment is used later,
                ' in the network-path branch.
                userName = userFolder.Trim

                If Not Right(userFolder, 1) = "\" Then userFolder = userFolder + "\"

                WinDirVar = System.Environment.GetEnvironmentVariable("winDir").Trim

                If WinDirVar <> String.Empty Then
                    'This will get the windows and system path to be used in the below
                    csidlPath = WinDirVar
                    windowsPath = WinDirVar
                    drive = Left(WinDirVar, 1)
                    lastBackslash = WinDirVar.LastIndexOf("\")
                    ' Only the last segment of winDir is kept, so "C:\Windows" gives "Windows".
                    WinDirVar = Right(WinDirVar, (WinDirVar.Length - (lastBackslash + 1))).Trim
                    userFolder = userFolder + WinDirVar

                    'check if dir exists

                    If System.IO.Directory.Exists(userFolder) Then

                        Try
                            windowsFolder = userFolder
                            userFolder = userFolder + "\INNTACT.INI"
                            myDir = userFolder.Trim

                            ' An existing per-user INI is never overwritten; the copy runs only
                            ' when Dir finds no file. Both copies share one Try, so a failed INI
                            ' copy also skips the LIC copy.
                            If Dir(myDir) <> "" Then
                            Else
                                iniPath = myDir
                                csidlPath = csidlPath + "\INNTACT.INI"
                                FileSystem.FileCopy(csidlPath, iniPath)
                            End If

                            windowsFolder = windowsFolder + "\INNTACT.LIC"
                            windowsFolder = windowsFolder.Trim

                            If Dir(windowsFolder) <> "" Then
                            Else
                                windowsPath = windowsPath + "\INNTACT.LIC"

                                FileSystem.FileCopy(windowsPath, windowsFolder)

                            End If

                        Catch ex As Exception
                        End Try

                    Else
                        ' Here, we've got a path like : \\server\partage
                        If userFolder.Substring(0, 2) = "\\" Then
                            ' OK, lets check now without the drive part...

                            lastBackslash = userName.LastIndexOf("\")
                            userName = Right(userName, (userName.Length - (lastBackslash + 1))).Trim()

                            userFolder = "C:\users\" & userName & "\" & WinDirVar & "\INNTACT.INI"
                            myDir = userFolder.Trim

                            ' Get the INI File
                            profile.INIFilename = myDir

                            ' Get the main path from the inntact.ini
                            userFolder = Trim(profile.ReadProfileString("General", "sMainMDB3", ""))

                            ' We were not able to read the main path from the lic
                            If userFolder = "" Then
                                ' When that INI has no sMainMDB3 entry, the iniVars name replaces
                                ' the local path; otherwise the local INI path is returned.
                                myDir = iniVars.GetProfileName.ToString
                            End If

                        Else
                            myDir = iniVars.GetProfileName.ToString
                        End If
                    End If

                End If
            Else
                myDir = iniVars.GetProfileName.ToString
            End If
        Catch ex As Exception

            'LICPath incorrectly set - see inntact.ini
            Beep()
        End Try

        Return myDir.Trim

    End Function

    Private Function GetAppTitle() As String
        Dim sTitle As String = String.Empty
        Try
            ' Main appends the version suffix to this fixed title.
            If True Then sTitle = "Cymerix"
            Return sTitle
        Catch

        End Try
    End Function

    ''' <summary>
    ''' Checks the general-ledger company tables through a ctGL table list on connection 1 and then
    ''' lets BLLDF check the open-forms table; a failed table creation returns False before that
    ''' second check.
    ''' </summary>
    Private Function CheckCompanyTables() As Boolean
        Dim i As Integer = 0
        Dim ct As Object = Nothing
        Dim nNumTables As Short
        Dim sTable As String = String.Empty
        Dim bCreateCompanyTables As Boolean = False

        Try

            CheckCompanyTables = True

            If True Then
                ct = New ctGL(g_nDatabaseType, BLLDF)
                nNumTables = globalVarsGL.NUM_TABLES_ML
                CheckCompanyTables = CheckCompanyTables1(nNumTables, ct)
                If Not CheckCompanyTables Then Exit Function
            End If

            BLLDF.CheckOpenFormsTable(g_nDatabaseType)
        Catch ex As Exception

        End Try
    End Function
    Public Sub InitializeSF(ByVal bCompanyOnly As Boolean)
        Dim TheView As DataView = Nothing
        Dim bRet As Boolean

        Dim oDAConnection As fennoNex.DbCompanyHelperDA = New fennoNex.DbCompanyHelperDA()
        Dim sc As Common.DbConnection = Nothing

        Dim sCross As String = String.Empty
        Dim sLanguages() As String
        Dim sValue As String


        Try

            ' The provider is looked up by the invariant name "JetOleDb", which must be registered
            ' in the configuration; if not, GetFactory throws and the rest of the initialization
            ' is skipped. The connection uses the company connection string and stays open until
            ' the Finally block.
            sc = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection() : sc.ConnectionString = oDAConnection.ConnectionString

            sc.Open()

            'Build the new data structures if necessary
            TableStructure()

            ' Four control codes are split from one list; each missing one is saved through
            ' SaveCTF with the same fixed value.
            sCross = "FAR6;FGL6;FAP6;FSA6"

            sLanguages = Split(sCross, ";")

            Dim counter As Short

            For counter = 0 To sLanguages.Length - 1
                bRet = FindADORecord(0, 1, TheView, "MLCTF", "Code", sLanguages(counter).ToString, "", False)
                If Not bRet Then
                    g_DataFunctionsDB.SaveCTF(sLanguages(counter).ToString, "0006.0000.0000")
                End If
            Next

            '###### GL
            If True Then

                g_GLDataFunctions = New zalnoRex.GLDataFunctions(g_nDatabaseType, BLLDF)

                ' A ListPage of 0 is replaced in the INI by the default "10" (Format(10, "00"))
                ' and read back, so g_PageCounterGL then holds 10.
                globalvars.g_PageCounterGL = F.GVal(profile.ReadProfileString("G/L Options", "ListPage", ""))
                If globalvars.g_PageCounterGL = 0 Then
                    profile.SaveProfileString("G/L Options", "Listpage", Format(10, "00"), "")
                    globalvars.g_PageCounterGL = F.GVal(profile.ReadProfileString("G/L Options", "ListPage", ""))
                End If

                ' Set the language object
                globalVarsGL.g_sGLFrmLngFile = globalvars.sLNGPath
                ' Example: language 2 gives sLNGPath & GL_LNGName & ".2FL" for form texts and
                ' ".2RL" for report texts.
                globalVarsGL.g_sGLFrmLngFile = globalvars.sLNGPath & globalVarsGL.GL_LNGName & "." & globalvars.g_nLangNr & "FL"


                globalVarsGL.g_sGLRepLngFile = globalvars.sLNGPath & globalVarsGL.GL_LNGName & "." & globalvars.g_nLangNr & "RL"

                InitAcctInfo()
                PrepReportVarsGL()
                CheckVATIDswissOrig()

                ' Stored procedures are created through spGL before the MLG005wT table and the
                ' general-ledger control data are set.
                Dim storedGL As New bradeZo.spGL(g_nDatabaseType, BLLDF)

                storedGL.CreateStoredProcs_SQL()

                CreateTableMLG005wT()

                SetCTFGLData()


                If True Then

                    CreateReportCard()
                    bMango = True

                End If

                ' With no stored AUTOYR the default "-1" applies, so bAutoYear is True unless the
                ' record holds another value.
                sValue = g_DataFunctionsDB.GetCTF("AUTOYR", "-1")
                If sValue = "-1" Then
                    bAutoYear = True
                Else
                    bAutoYear = False
                End If

            End If

            '******************************************************
            '* Init the Data Functions
            '******************************************************
            g_DataEx = New DataExclussion(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, BLLDF)

            ' DataExclussion receives the title built in Main.
            g_DataEx.SetAppTitle = globalvars.g_sAppTitle
            g_CCCO = New CCCOClass.mivelorCCCO(BLLDF)

            ' The data-function objects are built once more now that the company catalog is open,
            ' and DataFunctions receives the currency chosen in SelectCompany.
            g_DataFunctions = New DataFunctions(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

            g_DataFunctionsDB = New DataFunctionsDB(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile, g_nDatabaseType, BLLDF)

            g_DataFunctions.SetCompanyCurrency = globalvars.g_sCompanyCurrency

        Catch ex As Exception

        Finally
            ' The provider connection is closed whether or not initialization succeeded.
            If sc IsNot Nothing Then sc.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Ensures one "Report Names" row on connection 1 for module 77, report 1. A missing row is
    ''' inserted with name, file name, one copy, the current time and the module sign; an existing
    ''' row only gets its Path set to empty, leaving its other columns as they are.
    ''' </summary>
    Sub CreateReportCard()


        Dim lModule As Integer
        Dim lReportNr As Integer
        Dim szReportName As String = String.Empty
        Dim szPFileName As String = String.Empty
        Dim TheView As DataView
        Dim sSql As String = String.Empty
        Dim sTable As String = String.Empty
        Dim nField As Short
        Dim CLS As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Dim sReportName As String = String.Empty
        Dim sFilename As String = String.Empty

        Try

            lModule = 77

            lReportNr = 1 ' This is the Number of the Report


            sReportName = "VAT Statement"
            sFilename = "MWSt_Abrechnung_2011.crd"



            sTable = "Report Names"

            sSql = "SELECT * "
            sSql = sSql & "FROM [" & sTable & "] "
            sSql = sSql & "WHERE (([" & sTable & "].[Module] = " & lModule & ")) "
            sSql = sSql & "AND (([" & sTable & "].[Report] = " & lReportNr & ")) "

            TheView = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            If TheView.Count = 0 Then
                ' Population

                CLS = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                CLS.SetSQLFields("Module", lModule, 0)
                CLS.SetSQLFields("Report", lReportNr, 0)
                CLS.SetSQLFields("Name", sReportName, 1)
                CLS.SetSQLFields("Path", "", 1)
                CLS.SetSQLFields("Filename", sFilename, 1)
                CLS.SetSQLFields("Copies", 1, 0)

                ' Type flag 2 marks this as a date value; CreateutField was given g_sDateFormat
                ' for it.
                CLS.SetSQLFields("Date Entered", Now, 2) ' Deciding Factor is Date and not Year
                CLS.SetSQLFields("Entered By", globalvars.FAPP_SIGN, 1)

                arrField = Nothing
                arrField = CLS.GetSQLFields

                BLLDF.AddData(1, arrField, sTable)

            Else

                CLS = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                CLS.SetSQLFields("Path", "", 1)

                arrWhere = Nothing
                nField = 0
                ' The update filters on Module and Report, so only report 1 of module 77 gets an
                ' empty Path.
                ReDim Preserve arrWhere(nField)
                arrWhere(nField).Name = "Module"
                ' Each arrWhere Value carries its own operator, for example " = 77", not a bare
                ' value.
                arrWhere(nField).Value = " = " & lModule
                nField = 1
                ReDim Preserve arrWhere(nField)
                arrWhere(nField).Name = "Report"
                arrWhere(nField).Value = " = " & lReportNr

                arrField = Nothing
                arrField = CLS.GetSQLFields

                BLLDF.UpdateData(1, arrField, sTable, arrWhere)


            End If

            ' Cleared at the end so no later caller picks up these fields.
            arrField = Nothing

        Catch


        End Try
    End Sub


End Module
