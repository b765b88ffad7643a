Imports DevComponents.DotNetBar
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Imports combit.ListLabel17
Imports bradeZo
Imports fennoNex
Imports quanoNex

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography
Imports System.Text

Imports System.Management
Imports System.Windows.Forms
Imports System.Drawing.Printing

Module modSFunctions

    ''' <summary>
    ''' Section name that ShowLabels reads from the language file. It is set only when ShowLabels is
    ''' given a control whose name starts with "frm", and it stays set through the recursive calls,
    ''' so child containers read from their form's section and not from a section of their own.
    ''' </summary>
    Dim sFormName As String
    ''' <summary>
    ''' Shared list of table names. Each Load routine refills it from index 0, and ProcessSchema
    ''' reads it right after each load, so every loader call must stay directly before the loop that
    ''' reads its names.
    ''' </summary>
    Dim arrTable() As String

    ''''''''for the Activation Control (AC) summer 2011''''''''''
    Public Function ReturnActivationCode(ByVal plain As String) As String
        ' Starting from an empty result means any failure in the hashing or in the adapter query
        ' returns an empty string rather than a partial code.
        ReturnActivationCode = String.Empty
        Try
            Dim fixstringA, fixstringB, mac As String
            Dim s1, s2, s3, s4 As String
            fixstringA = "ACTIVATION_SALT_A_PLACEHOLDER"
            fixstringB = "ACTIVATION_SALT_B_PLACEHOLDER"

            ' Ties the code to this machine: the adapter address, with colons removed, goes into
            ' the second hash, so the same input gives a different code on a machine with another
            ' adapter.
            mac = GetMACAddress()
            ' Each step hashes the previous uppercase hex digest together with one more
            ' ingredient: first the input alone, then the adapter address, then each fixed string
            ' in turn. Every MD5 digest is 16 bytes, so on success s4 is always 32 uppercase hex
            ' characters.
            s1 = MD5CalcString(plain).ToUpper
            s2 = MD5CalcString(s1 + mac).ToUpper
            s3 = MD5CalcString(s2 + fixstringA).ToUpper
            s4 = MD5CalcString(s3 + fixstringB).ToUpper

            ReturnActivationCode = s4
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the MD5 digest of the string's UTF-8 bytes as 32 lowercase hex characters, two per
    ''' hash byte.
    ''' </summary>
    Private Function MD5CalcString(ByVal strData As String) As String
        Dim oMD5 As MD5CryptoServiceProvider
        Dim bytValue() As Byte
        Dim bytHash() As Byte

        oMD5 = New MD5CryptoServiceProvider 'create the md5 hasher object

        ' UTF-8 is used, so non-ASCII characters become several bytes each and the digest differs
        ' from a hash of the same text in another encoding.
        bytValue = System.Text.Encoding.UTF8.GetBytes(strData)
        bytHash = oMD5.ComputeHash(bytValue)
        oMD5 = Nothing

        Return ByteArrayToString(bytHash)
    End Function
    ''' <summary>
    ''' Writes each byte as two uppercase hex digits and then lowercases the whole text: byte 10
    ''' gives "0A" and finally "0a". The initial capacity is only a hint; the builder grows to twice
    ''' the input length.
    ''' </summary>
    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString().ToLower
    End Function
    ''' <summary>
    ''' Takes the MAC of the first IP-enabled adapter and remembers it in profile section "AC", key
    ''' "MACADD". When no adapter is IP-enabled, it falls back to the saved address and scans the
    ''' adapters for one with that MAC. The result has its colons stripped, so "AA:BB:CC" gives
    ''' "AABBCC".
    ''' </summary>
    Private Function GetMACAddress() As String
        GetMACAddress = String.Empty
        Dim rmClass As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim mocCol As ManagementObjectCollection = rmClass.GetInstances
        Dim strMAC As String = String.Empty
        Dim strDHCP As String = String.Empty

        For Each moc As ManagementObject In mocCol
            ' Once a MAC is found, later adapters are only disposed, so the first enabled adapter
            ' in WMI enumeration order wins.
            If strMAC = String.Empty Then
                If CBool(moc.Item("IPEnabled")) Then
                    strMAC = moc.Item("MacAddress").ToString
                    ' Saved on each successful detection so the fallback below has the last
                    ' address found while an adapter was enabled.
                    profile.SaveProfileString("AC", "MACADD", strMAC, "")
                End If
            End If
            moc.Dispose()
        Next
        Try
            'If no MAC address was found with the routine above, 
            'look for the address saved before
            If strMAC = String.Empty Then
                ' The saved address becomes the return value for now, but the assignment after the
                ' Try replaces it with strMAC.
                GetMACAddress = profile.ReadProfileString("AC", "MACADD", "")
                ' Enumerates the same collection again. If an adapter's MAC equals the saved one
                ' the loop exits with strMAC holding it; otherwise strMAC keeps the MAC read from
                ' the last adapter, which then becomes the result.
                For Each mo As ManagementObject In mocCol
                    Try
                        ' An adapter without a MacAddress value makes ToString fail on Nothing;
                        ' the error is ignored and strMAC keeps the value from the previous
                        ' adapter.
                        strMAC = mo.Item("MacAddress").ToString
                    Catch ex As Exception

                    End Try
                    If GetMACAddress = strMAC Then Exit For
                    mo.Dispose()
                Next
            End If
        Catch ex As Exception

        End Try
        strMAC = strMAC.Replace(":", "")

        GetMACAddress = strMAC
    End Function
    ''' <summary>
    ''' Asks a module helper object to create a temporary table from sOrigName under the first name
    ''' not yet present in database 1, records that name through SaveTemp2INI, and returns it. Any
    ''' failure returns an empty string.
    ''' </summary>
    Public Function CreateTemporaryTable(ByVal sOrigName As String, ByVal nModNumber As Short, Optional ByVal sFields As String = "") As String
        Dim sTempName As String
        Dim objSystem As Object = Nothing

        Try
            sTempName = sOrigName

            ' Module number picks the helper class: 2 CRM, 5 AR (with its temp flags set), 7 GL,
            ' 17 Salary, 24 FA. VB cases do not fall through, so the other listed numbers create
            ' no helper, objSystem stays Nothing, the CreateTempTable call below raises and the
            ' catch returns "".
            Select Case nModNumber
                Case Is = 1
                Case Is = 2
                    objSystem = New ctCRM(g_nDatabaseType, BLLDF)
                Case Is = 3
                Case Is = 4
                Case Is = 5
                    objSystem = New ctAR(g_nDatabaseType, BLLDF)

                    objSystem.TEMP_TABLE = True
                    objSystem.TEMP_VESR = 1

                Case Is = 6
                Case Is = 7
                    objSystem = New ctGL(g_nDatabaseType, BLLDF)

                Case Is = 17
                    objSystem = New ctSalary(g_nDatabaseType, BLLDF)

                Case Is = 21
                Case Is = 22
                Case Is = 23
                Case Is = 24
                    objSystem = New ctFA(g_nDatabaseType, BLLDF)

                Case Is = 25
                Case Is = 31
            End Select

            ' Name collisions are resolved by appending "a" until the name is free: if "Tmp"
            ' exists the next try is "Tmpa", then "Tmpaa". sOrigName stays unchanged and is passed
            ' as the source name.
            Do
                If BLLDF.TableExists(1, sTempName) Then
                    sTempName = sTempName & "a"
                Else
                    If Trim(sFields) <> "" Then
                        objSystem.CreateTempTable(sOrigName, sTempName, sFields)
                    Else
                        objSystem.CreateTempTable(sOrigName, sTempName)
                    End If
                    ' The key is the company number and module number joined as text, so company
                    ' 12 with module 5 gives "125".
                    g_DataFunctions.SaveTemp2INI(sTempName, globalvars.g_lCompanyNr.ToString & nModNumber.ToString)

                    Exit Do
                End If
            Loop
        Catch ex As Exception
            CreateTemporaryTable = ""
            Exit Function
        End Try
        CreateTemporaryTable = sTempName
    End Function
    ''' <summary>
    ''' Checks a code against MLG001 for the allowed account types and currency rules, shows its
    ''' text in the label when accepted and bWhatFlag is set, and returns whether it was accepted.
    ''' When GL is not licensed or the code is empty no query runs and the result stays False.
    ''' </summary>
    Public Function ShowAccountNr(ByVal txt As Object, _
                                ByVal lbl As Object, _
                                ByVal sWhatCode As String, _
                                ByVal bWhatFlag As Boolean, _
                                ByVal sType As String, _
                                ByVal sWhatCurrency As String, _
                                ByVal nWhatType As Integer) As Boolean

        Dim sCtlSQL As String
        Dim bRetVal As Boolean
        Dim bRetValCtl As Boolean = True
        Dim objData As DataView
        Dim bFCAllowed As Boolean
        Dim sTempCurrency As String
        Dim nTempType As Integer

        Try
            ' With bWhatFlag the code is echoed and the label cleared first, so a rejected code
            ' leaves an empty label.
            If bWhatFlag Then
                txt.Text = sWhatCode
                lbl.Text = ""
                lbl.Tag = ""
            End If

            ' Company currency, an empty currency and "SFR" are treated alike: types 1, 2 and 3
            ' collapse to 1, so only home-currency rules apply. For example nWhatType 3 with the
            ' company currency becomes 1; with another currency it stays 3.
            If sWhatCurrency = "" Or sWhatCurrency = globalvars.g_sCompanyCurrency Or sWhatCurrency = "SFR" Then
                Select Case nWhatType
                    Case Is = 1, Is = 2, Is = 3
                        nTempType = 1
                    Case Else
                        nTempType = nWhatType
                End Select
            Else
                nTempType = nWhatType
            End If
            If globalvars.g_bGL1ModOK Then
                If sWhatCode <> "" Then

                    sCtlSQL = "SELECT [MLG001].* FROM [MLG001] WHERE (([Chanum]='" & F.CheckForQuote(sWhatCode) & "')) "

                    objData = BLLDF.ExecuteDataTable(1, sCtlSQL).DefaultView

                    If objData.Count > 0 Then
                        If sType <> "" Then
                            ' sType lists the accepted account types as characters, and the
                            ' account passes when its Chatype occurs in it: sType "13" accepts
                            ' Chatype "1" or "3". An empty sType skips this test.
                            bRetValCtl = InStr(sType, objData(0).Item("Chatype").ToString) > 0
                        End If
                    End If

                    If bRetValCtl Then

                        ' The column text is converted to Boolean implicitly, so it must hold
                        ' something VB can read as Boolean, such as "True", "False" or a number.
                        bFCAllowed = objData(0).Item("ChaAllowFC").ToString
                        sTempCurrency = objData(0).Item("ChaFCCode").ToString

                        ' Type 0 accepts any account. Type 1: an account that allows foreign
                        ' currency passes only with no FC code or the home currency. Type 2 also
                        ' accepts an FC code equal to sWhatCurrency. Type 3: with the home
                        ' currency only accounts without an FC code pass; with another currency
                        ' the account must allow FC and have no code or the matching one. Accounts
                        ' not allowing FC pass types 1 and 2 but fail type 3 for a foreign
                        ' currency. Any other type is rejected.
                        Select Case nTempType
                            Case Is = 0
                                bRetVal = True
                            Case Is = 1
                                If bFCAllowed Then
                                    bRetVal = sTempCurrency = "" Or sTempCurrency = globalvars.g_sCompanyCurrency
                                Else
                                    bRetVal = True
                                End If
                            Case Is = 2
                                If bFCAllowed Then
                                    bRetVal = sTempCurrency = "" Or sTempCurrency = sWhatCurrency Or sTempCurrency = globalvars.g_sCompanyCurrency
                                Else
                                    bRetVal = True
                                End If
                            Case Is = 3
                                If sWhatCurrency = globalvars.g_sCompanyCurrency Then
                                    bRetVal = sTempCurrency = ""
                                Else
                                    If bFCAllowed Then
                                        bRetVal = sTempCurrency = "" Or sTempCurrency = sWhatCurrency
                                    End If
                                End If
                            Case Else
                                bRetVal = False
                        End Select
                        If bRetVal Then
                            If bWhatFlag Then
                                txt.Text = sWhatCode
                                lbl.Text = objData(0).Item("Chatext").ToString
                                lbl.Tag = ""

                            End If
                        End If
                        ShowAccountNr = bRetVal
                    End If
                End If
            End If

        Catch e As Exception
        End Try
    End Function
    ''' <summary>
    ''' Checks a code in "Chart of Accounts": it is accepted only when the row's Locked field is
    ''' true and its Type equals nWhatType. Returns True on acceptance and also whenever GL is not
    ''' licensed. bWhatFlag is an Integer, and any nonzero value counts as true.
    ''' </summary>
    Public Function ShowCCCOAccount(ByVal sWhatCode As String, _
                                        ByVal bWhatFlag As Integer, _
                                        ByVal txt As Object, _
                                        ByVal lbl As Object, _
                                        ByVal nWhatType As Integer) As Boolean
        ' With On Error Resume Next a failing statement, such as reading a missing field or
        ' setting text on Nothing, is skipped and the next one runs, so txt and lbl can end up
        ' partly updated.
        On Error Resume Next

        Dim b, bShow As Boolean
        Dim nType As Integer
        Dim objTempData As DataView

        If globalvars.g_bGL1ModOK Then
            If sWhatCode <> "" Then
                objTempData = New DataView
                ' The "::" prefix makes FindADORecord quote the code as text even when it looks
                ' numeric, so "1000" is matched as '1000'.
                If FindADORecord(0, 1, objTempData, "Chart of Accounts", "Code", "::" & sWhatCode, "") Then
                    bShow = objTempData(0).Item("Locked")
                    If bShow Then
                        nType = F.GVal(objTempData(0).Item("Type").ToString)
                        bShow = nType = nWhatType
                    End If

                    If bShow Then
                        b = True
                        If bWhatFlag Then
                            txt.text = sWhatCode
                            lbl.text = objTempData(0).Item("Description").ToString
                            lbl.Tag = ""
                        End If
                    Else
                        txt.text = sWhatCode
                        lbl.text = ""
                        lbl.Tag = ""
                    End If
                Else
                    If bWhatFlag Then
                        txt.text = sWhatCode
                        lbl.text = ""
                        lbl.Tag = ""
                    End If
                End If
            Else
                If bWhatFlag Then
                    txt.text = sWhatCode
                    lbl.text = ""
                    lbl.Tag = ""
                End If
            End If
        Else

            ' Without GL every code is accepted and only echoed with an empty label.
            If bWhatFlag Then
                txt.text = sWhatCode
                lbl.text = ""
                lbl.Tag = ""
            End If
            b = True
        End If

        ShowCCCOAccount = b
    End Function
    ''' <summary>
    ''' Looks up a VAT category in MLG004 and accepts it only when its Vattype equals sLike. It
    ''' picks the rate in force on dVATDate, applies the VAT-number rule below, and with bWhatFlag
    ''' shows the category text in nLanguage.
    ''' </summary>
    Public Function ShowVATCat(ByVal sWhatCode As String, _
                        ByVal bWhatFlag As Boolean, _
                        ByVal txt As Object, _
                        ByVal lbl As Object, _
                        ByVal nLanguage As Integer, _
                        ByVal dVATDate As Date, _
                        ByVal sLike As String) As Boolean

        Dim objTempData As DataView
        Dim sWhat, sField, sNumVAT As String
        Dim bIsVat2 As Boolean
        Dim dPercent As Double
        Dim bRetVal As Boolean
        Dim bShow As Boolean

        Try

            If sWhatCode <> "" Then
                sWhat = "SELECT [MLG004].* FROM [MLG004] WHERE (([Vatcat]='" & F.CheckForQuote(sWhatCode) & "')) "
                objTempData = BLLDF.ExecuteDataTable(1, sWhat).DefaultView
                If objTempData.Count > 0 Then

                    With objTempData(0)
                        If .Item("Vattype").ToString = sLike Then
                            ' The second rate applies when Vatdate2 holds a nonzero value and
                            ' falls on or before dVATDate; a VAT date after Vatdate2 uses
                            ' Vatpercent2 and the "B" texts, an earlier one keeps Vatpercent.
                            If g_DataFunctions.GetValue(.Item("Vatdate2").ToString, False) <> 0 Then
                                If CDate(.Item("Vatdate2".ToString)) <= dVATDate Then
                                    dPercent = g_DataFunctions.GetValue(.Item("Vatpercent2").ToString, False)
                                    bIsVat2 = True
                                Else
                                    dPercent = g_DataFunctions.GetValue(.Item("Vatpercent").ToString, False)
                                    bIsVat2 = False
                                End If
                            Else
                                dPercent = g_DataFunctions.GetValue(.Item("Vatpercent").ToString, False)
                                bIsVat2 = False
                            End If
                            sNumVAT = .Item("Vatnumvat").ToString
                            ' Zero-rate categories always pass. Taxed ones need a Vatnumvat value
                            ' while GL is licensed. And binds tighter than Or, so the test reads
                            ' (GL and number present) or GL not licensed.
                            If dPercent = 0 Then
                                bShow = True
                            Else
                                bShow = globalvars.g_bGL1ModOK And sNumVAT <> "" Or Not globalvars.g_bGL1ModOK
                            End If
                            If bShow Then
                                If bWhatFlag Then
                                    txt.Text = sWhatCode
                                    ' The label column is "Vattext" for language 1, and "Vattext"
                                    ' plus the language number otherwise, with "B" appended for
                                    ' the second rate: language 3 on the second rate reads
                                    ' "Vattext3B". An empty text falls back to the language-1
                                    ' column of the same rate.
                                    If nLanguage = 1 Then
                                        sField = "Vattext"
                                    Else
                                        sField = "Vattext" & nLanguage
                                    End If

                                    If bIsVat2 Then
                                        sField = sField & "B"
                                    End If
                                    If .Item(sField).ToString = "" Then

                                        If bIsVat2 Then
                                            lbl.Text = .Item("VattextB").ToString
                                        Else
                                            lbl.Text = .Item("Vattext").ToString
                                        End If
                                    Else
                                        lbl.Text = .Item(sField).ToString
                                    End If
                                    lbl.Tag = ""
                                End If
                                bRetVal = True
                            End If
                        End If
                    End With
                End If
            End If
            ' False for an empty code, a missing row, a Vattype other than sLike or a category
            ' that fails the VAT-number rule; True comes only from the branch above.
            ShowVATCat = bRetVal
        Catch Ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Opens the account picker frmMLG001 with a preset filter and returns the code chosen there,
    ''' or "" when GL is not licensed. Every setting is written to fields of the form's default
    ''' instance before ShowData and ShowDialog, so those two calls must stay after all the
    ''' assignments.
    ''' </summary>
    Public Function LookUpAccounts(ByVal sWhatAccount As String, ByVal sTypes As String, ByVal sWhatCurrency As String, ByVal nWhatType As Integer) As String
        Dim nTempType As Integer
        LookUpAccounts = String.Empty
        Try
            If Not globalvars.g_bGL1ModOK Then
                LookUpAccounts = ""
            Else
                frmMLG001.m_sCurrency = sWhatCurrency

                ' Same currency and type normalisation as ShowAccountNr; the result goes to the
                ' picker as m_nCurrencyTag.
                If sWhatCurrency = globalvars.g_sCompanyCurrency Or sWhatCurrency = "" Or sWhatCurrency = "SFR" Then
                    Select Case nWhatType
                        Case Is = 1, Is = 2, Is = 3
                            nTempType = 1
                        Case Else
                            nTempType = nWhatType
                    End Select
                Else
                    nTempType = nWhatType
                End If

                frmMLG001.m_nCurrencyTag = nTempType


                ' A given account takes precedence over the type list: mode tag 2 with the
                ' account, tag 1 with the types, otherwise m_bOption is False and m_sMode is left
                ' unchanged.
                If sWhatAccount <> "" Then
                    frmMLG001.m_bOption = True
                    frmMLG001.m_sMode = sWhatAccount
                    frmMLG001.m_nModeTag = 2
                Else
                    If sTypes <> "" Then
                        frmMLG001.m_bOption = True
                        frmMLG001.m_sMode = sTypes
                        frmMLG001.m_nModeTag = 1
                    Else
                        frmMLG001.m_bOption = False
                    End If
                End If
                ' m_bInit is true only while the four type check boxes are set. Each box shows
                ' whether its digit occurs in sTypes: "13" checks chk0 and chk2 and clears chk1
                ' and chk3. Format(n, "") yields the digit as text.
                frmMLG001.m_bInit = True
                If InStr(sTypes, Format(1, "")) > 0 Then
                    frmMLG001.chk0.Checked = True
                Else
                    frmMLG001.chk0.Checked = False
                End If
                If InStr(sTypes, Format(2, "")) > 0 Then
                    frmMLG001.chk1.Checked = True
                Else
                    frmMLG001.chk1.Checked = False
                End If
                If InStr(sTypes, Format(3, "")) > 0 Then
                    frmMLG001.chk2.Checked = True
                Else
                    frmMLG001.chk2.Checked = False
                End If
                If InStr(sTypes, Format(4, "")) > 0 Then
                    frmMLG001.chk3.Checked = True
                Else
                    frmMLG001.chk3.Checked = False
                End If
                frmMLG001.m_bInit = False

                ' Seeded with the incoming account; after the dialog closes the result is read
                ' from the same field.
                frmMLG001.sSelectedCode = sWhatAccount

                frmMLG001.ShowData()

                frmMLG001.ShowDialog()

                LookUpAccounts = frmMLG001.sSelectedCode

                ' Disposing the default instance makes the next call get a fresh form, so the
                ' filter settings of this call do not carry over.
                frmMLG001.Dispose()
            End If
        Catch e As Exception
        End Try
    End Function
    ''' <summary>
    ''' Applies translated captions from the language file to a form and all its nested controls.
    ''' Keys are control names in the form's section. Only the form caption and controls with the
    ''' prefixes listed below are translated, and only when the entry is not empty, so missing
    ''' entries keep the design-time text.
    ''' </summary>
    Public Sub ShowLabels(ByVal _ctl As Control)
        Dim sTemp As String = String.Empty
        Dim sWhat As String
        Dim ctl As Control
        Try
            If Left(_ctl.Name, 3) = "frm" Then
                sFormName = _ctl.Name
                sWhat = sFormName
                sTemp = ""

                sTemp = profile.ReadProfileString(sFormName, "Caption", globalvars.g_sFrmLngFile)
                If Not sTemp = "" Then
                    ' frmAbout keeps its own caption even when the language file has one for it.
                    If Not sFormName = "frmAbout" Then
                        _ctl.Text = sTemp
                    End If
                End If
            End If

            ' Containers are translated by the recursive call before their own text is set, so
            ' panels and tab pages are covered at any depth; sFormName keeps the top form's name
            ' unless a nested control's name also starts with "frm".
            For Each ctl In _ctl.Controls
                If ctl.HasChildren Then
                    ShowLabels(ctl)
                End If
                sTemp = ""
                ' A control name shorter than three characters gives a shorter prefix and matches
                ' no case.
                Select Case Left(ctl.Name, 3)
                    Case "cmd", "chk", "opt", "lbl", "grp", "tbp"
                        sWhat = ctl.Name
                        sTemp = ""
                        sTemp = profile.ReadProfileString(sFormName, sWhat, globalvars.g_sFrmLngFile)
                End Select
                If Not sTemp = "" Then
                    ctl.Text = sTemp
                End If
            Next ctl
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Checks module rights and, when granted, shows the login dialog for the company. Returns the
    ''' user number the dialog leaves in g_lTempUserNr, or -2 when the module is not permitted. It
    ''' differs from CheckLogin1 by checking user rights in database 2 and setting login mode 2.
    ''' </summary>
    Public Function CheckLogin(ByVal lWhatCompany As Long, _
                               ByVal sWhatCompany As String, _
                               ByVal nWhat As Short) As Long

        Dim bTest As Boolean
        Dim lTemp As Long
        Try
            bTest = CheckUserModule(nWhat, 2)          'Check if User is allow to Enter Module

            ' Write access is checked only after the user-module check has passed; both must be
            ' true.
            If bTest Then bTest = CheckModuleAccess(nWhat)

            ' On denial the database user is cleared, so no user from an earlier login stays
            ' active.
            If Not bTest Then
                globalvars.g_sDBUser = ""
                lTemp = -2
            Else
                frmUserLogIn.lCompanyNr = lWhatCompany
                ' cmd1 is disabled and the company is set before ShowDialog; the caption gets the
                ' company name appended, so "Login" for "Demo" becomes "Login - [ Demo ]".
                frmUserLogIn.cmd1.Enabled = False
                frmUserLogIn.nWhat = 2

                frmUserLogIn.Text = frmUserLogIn.Text & " - [ " & sWhatCompany & " ]"

                frmUserLogIn.ShowDialog()
                lTemp = globalvars.g_lTempUserNr

                ' Disposing the default instance also discards the appended caption, so the next
                ' call does not append a second company name.
                frmUserLogIn.Dispose()

            End If
            CheckLogin = lTemp
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Same as CheckLogin, but user-module rights are read from database 1, the login form gets
    ''' mode 1, and a denial also clears g_sTempDBUser.
    ''' </summary>
    Public Function CheckLogin1(ByVal lWhatCompany As Long, _
                                ByVal sWhatCompany As String, _
                                ByVal nWhatModule As Short) As Long
        Dim bTest As Boolean
        Dim lTemp As Long
        Try
            bTest = CheckUserModule(nWhatModule, 1)     'Check if User is allowed to enter Module

            If bTest Then bTest = CheckModuleAccess(nWhatModule)

            If Not bTest Then
                globalvars.g_sDBUser = ""
                globalvars.g_sTempDBUser = ""
                lTemp = -2
            Else
                frmUserLogIn.lCompanyNr = lWhatCompany
                frmUserLogIn.cmd1.Enabled = False
                frmUserLogIn.nWhat = 1
                frmUserLogIn.Text = frmUserLogIn.Text & " - [ " & sWhatCompany & " ]"

                frmUserLogIn.ShowDialog()
                lTemp = globalvars.g_lTempUserNr

                frmUserLogIn.Dispose()

            End If

            CheckLogin1 = lTemp
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' True when MLB003 exists in database nWhat and has at least one row for the module. False
    ''' when the table is missing, the count is 0 or the query fails.
    ''' </summary>
    Private Function CheckUserModule(ByVal nNUM_MODULE As Short, ByVal nWhat As Short) As Boolean

        'Check if user is alowed to enter the selected module

        Dim objUserAllow As DataView

        Dim sSQL As String
        Dim lTemp As Long
        Try
            CheckUserModule = BLLDF.TableExists(nWhat, "MLB003")

            If CheckUserModule Then
                sSQL = "SELECT Count(MLB003.[UserPNr]) AS CountOfUserPNr " & _
                       "FROM MLB003 " & _
                       "WHERE (((MLB003.UserPModNr)=" & Format(nNUM_MODULE, "") & ")) "

                objUserAllow = BLLDF.ExecuteDataTable(nWhat, sSQL).DefaultView

                CheckUserModule = False
                If objUserAllow.Count > 0 Then
                    ' Val reads the leading number of the count text, and an empty value gives 0.
                    lTemp = Val(objUserAllow(0).Item("CountOfUserPNr").ToString)
                    CheckUserModule = lTemp > 0
                End If
            End If

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' True when MLB005 exists in database 0 and at least one row for the module has AcrWrite
    ''' greater than 0; module 7 gives "AcrModNr=7". False when the table is missing or no row
    ''' matches.
    ''' </summary>
    Private Function CheckModuleAccess(ByVal nNUM_MODULE As Short) As Boolean

        'Check if Writing is allowed

        Dim objUserAccess As DataView
        Dim sSQL As String
        Dim lTemp As Long
        Try
            CheckModuleAccess = BLLDF.TableExists(0, "MLB005")
            If CheckModuleAccess Then
                sSQL = "SELECT Count(MLB005.AcrProCode) AS CountOfAcrProCode " & _
                       "FROM MLB005 " & _
                       "WHERE ((MLB005.AcrModNr=" & CStr(nNUM_MODULE) & "))"
                sSQL &= "AND ((MLB005.AcrWrite>0));"

                objUserAccess = BLLDF.ExecuteDataTable(0, sSQL).DefaultView

                If objUserAccess.Count > 0 Then
                    lTemp = Val(objUserAccess(0).Item("CountOfAcrProCode").ToString)
                    If lTemp > 0 Then
                        CheckModuleAccess = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Date picker round trip through g_sDateFromTool: the global is seeded with the current text,
    ''' frmDate works on it, and the text is written back only when it changed. sender is late bound
    ''' and needs Text and Focus members.
    ''' </summary>
    Public Sub DateLookup(ByVal sender As Object)
        globalvars.g_sDateFromTool = sender.text
        frmDate.ShowDialog()

        If sender.Text <> globalvars.g_sDateFromTool Then sender.Text = globalvars.g_sDateFromTool

        frmDate.Dispose()

        sender.Focus()
    End Sub
    ''' <summary>
    ''' Same round trip for the remarks editor, using the sender's Value and g_sRemarksValue;
    ''' ShowData runs before the dialog is shown.
    ''' </summary>
    Public Sub RemarksLookupValue(ByVal sender As Object)
        globalvars.g_sRemarksValue = sender.value
        frmText.ShowData()
        frmText.ShowDialog()

        If sender.value <> globalvars.g_sRemarksValue Then sender.value = globalvars.g_sRemarksValue

        frmText.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the main form's print dialog with new PageSettings and PrinterSettings each time, so
    ''' no earlier choice presets it; the dialog is disposed after use.
    ''' </summary>
    Public Function SetupPrinter() As Boolean
        Try
            frmMain.dlg1.AllowPrinter = True
            frmMain.dlg1.PageSettings = New PageSettings
            frmMain.dlg1.PrinterSettings = New PrinterSettings
            frmMain.dlg1.ShowDialog()
            frmMain.dlg1.Dispose()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Central query helper. nProcedureType 0 builds SELECT * FROM [sName] with optional WHERE and
    ''' ORDER BY; 1 calls stored procedure sName with typed parameters. It fills dDataView and
    ''' returns True when rows come back, or with bSPValue when the scalar result is nonzero. Any
    ''' exception returns False.
    ''' </summary>
    Public Function FindADORecord(ByVal nProcedureType As Short, _
                                  ByVal nDB As Short, _
                                  ByRef dDataView As DataView, _
                                  ByVal sName As String, _
                                  Optional ByVal sFields As String = "", _
                                  Optional ByVal sValues As String = "", _
                                  Optional ByVal sOrder As String = "", _
                                  Optional ByVal bSPValue As Boolean = False) As Boolean

        Dim i As Short
        Dim j As Short
        Dim sSQL As String = String.Empty
        Dim objData As New DbCompanyHelperDA
        Dim sTempText As String
        Dim sTempArray As String()
        Dim sTempArray1 As String()

        Dim scWhereFields As New SortedList
        Dim scWhereValues As New SortedList
        Dim scSortFields As New SortedList
        Dim scType As New SortedList

        Dim sParamName As String = ""
        Dim bRetVal As Boolean = True
        Dim DBType As DbType

        Try
            ' sValues comes in two forms. The pair form "type;value;type;value" marks numbers with
            ' type "1" and treats anything else as text, with field names as "f1;f2" in sFields.
            ' For example "1;5;2;frmX" splits into four parts, UBound is 3, 3 \ 2 gives 1, and
            ' pairs 0 and 1 are used.
            sTempArray = Split(sValues, ";")
            i = UBound(sTempArray)
            i = i \ 2
            If i > 0 Then
                ' The upper bound is evaluated once when the loop starts, so reusing i as the
                ' counter still runs from 0 to the last pair.
                For i = 0 To i

                    If sTempArray(i * 2) = "1" Then
                        ' Numeric values pass through F.GVal and are later placed in SQL without
                        ' quotes.
                        scWhereValues.Add(i, F.GVal(sTempArray(i * 2 + 1)))
                        If nProcedureType = 1 Then
                            scType.Add(i, "int")
                        End If
                    Else

                        scWhereValues.Add(i, sTempArray(i * 2 + 1))
                        ' Text values in the pair form are quoted only for database types 0 and 1,
                        ' and only for the SELECT. For other types, and as a procedure parameter,
                        ' the raw value is used.
                        If (g_nDatabaseType = 1 Or g_nDatabaseType = 0) And nProcedureType = 0 Then

                            sParamName = ""
                            sParamName = scWhereValues.Item(i)
                            scWhereValues.Item(i) = "'" & F.CheckForQuote(sParamName) & "'"

                        End If
                        If nProcedureType = 1 Then
                            scType.Add(i, "str")
                        End If
                    End If


                Next i
                sTempArray1 = Split(sFields, ";")
                i = UBound(sTempArray1)
                If i > 0 Then
                    For i = 0 To i
                        ' Assigning through Item adds the key, so field names get the same indexes
                        ' 0, 1, ... as the values. This happens only when sFields holds at least
                        ' two names.
                        scWhereFields.Item(i) = Trim(sTempArray1(i))
                    Next
                End If
            Else
                ' Single-value form. A "::" prefix is stripped and the value is always quoted:
                ' "::123" becomes '123'. Without the prefix a numeric value stays raw ("123") and
                ' other text is quoted ("abc" becomes 'abc'). sValues itself also loses the
                ' prefix, because the procedure branch passes it as the parameter value.
                If Not sValues = "" Then
                    scWhereValues.Add(0, sValues)
                    If sValues.Length > 2 Then
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            scWhereValues.Item(0) = sValues
                            sParamName = ""
                            sParamName = scWhereValues.Item(0)
                            scWhereValues.Item(0) = "'" & F.CheckForQuote(sParamName) & "'"
                        Else
                            If Not IsNumeric(scWhereValues.Item(0)) Then

                                sParamName = ""
                                sParamName = scWhereValues.Item(0)
                                scWhereValues.Item(0) = "'" & F.CheckForQuote(sParamName) & "'"

                            End If
                        End If
                    Else
                        If F.Left(sValues, 2) = "::" Then
                            sValues = F.Right(sValues, sValues.Length - 2)
                            scWhereValues.Item(0) = sValues

                            sParamName = ""
                            sParamName = scWhereValues.Item(0)
                            scWhereValues.Item(0) = "'" & F.CheckForQuote(sParamName) & "'"
                        Else
                            If Not IsNumeric(scWhereValues.Item(0)) Then

                                sParamName = ""
                                sParamName = scWhereValues.Item(0)
                                scWhereValues.Item(0) = "'" & F.CheckForQuote(sParamName) & "'"

                            End If
                        End If
                    End If

                    ' In the single form the whole sFields is one field name. For a procedure call
                    ' the parameter type follows whether the stripped value is numeric.
                    scWhereFields.Add(0, sFields)
                    If nProcedureType = 1 Then
                        If Not sValues.ToString = "" Then
                            If IsNumeric(sValues) Then
                                scType.Add(0, "int")
                            Else
                                scType.Add(0, "str")
                            End If
                        End If
                    End If
                End If
            End If
            ' Sort fields are split on ";" and trimmed; a single name is used as given.
            If Not sOrder = "" Then
                sTempArray = Split(sOrder, ";")
                i = UBound(sTempArray)
                If i > 0 Then
                    For i = 0 To i
                        scSortFields.Add(i, Trim(sTempArray(i)))
                    Next
                Else
                    scSortFields.Add(0, sOrder)
                End If
            End If
            If nProcedureType = 0 Then


                sSQL = "SELECT * FROM [" & sName & "] "
                i = scWhereValues.Count
                If i = 1 Then
                    ' One condition gives WHERE (([Code]='abc')). Several give WHERE (
                    ' ([AcrModNr]=5) AND ([AcrProcess]='frmX') ). With no values there is no WHERE
                    ' and all rows return.
                    sSQL &= "WHERE (([" & scWhereFields.Item(0).ToString & "]=" & scWhereValues.Item(0).ToString & ")) "
                Else
                    If i > 1 Then
                        sSQL &= "WHERE ( "
                        For j = 0 To i - 1
                            sSQL &= "([" & scWhereFields.Item(j).ToString & "]=" & scWhereValues.Item(j).ToString & ") "
                            If Not (j = (i - 1)) Then
                                sSQL &= "AND "
                            End If
                        Next j
                        sSQL &= ") "
                    End If
                End If


                ' Sort names are inserted raw, without brackets, so names with spaces must be
                ' bracketed by the caller, as in "[Code];Description".
                i = scSortFields.Count
                If i = 1 Then
                    sSQL &= "ORDER By "
                    sSQL &= scSortFields.Item(0).ToString
                Else
                    If i > 1 Then
                        sSQL &= "ORDER By "
                        For j = 0 To i - 1
                            sSQL &= scSortFields.Item(j).ToString
                            If Not (j = (i - 1)) Then
                                sSQL &= ", "
                            End If
                        Next j
                    End If
                End If


                dDataView = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView

                If Not IsNothing(dDataView) Then
                    If dDataView.Count <= 0 Then bRetVal = False
                Else
                    bRetVal = False
                End If
            Else
                If nProcedureType = 1 Then


                    i = scWhereValues.Count
                    If i = 1 Then

                        ' The parameter is named "@" plus the field name, typed Int64 for "int"
                        ' and String for "str". It takes the stripped sValues rather than the
                        ' quoted form, so no quote characters reach the procedure.
                        Dim sParams(CInt(i - 1)) As System.Data.Common.DbParameter

                        sTempText = scType.Item(0).ToString
                        If sTempText = "int" Then
                            DBType = System.Data.DbType.Int64
                        Else
                            If sTempText = "str" Then
                                DBType = System.Data.DbType.String
                            End If
                        End If
                        sParamName = "@" & scWhereFields(0).ToString

                        sParams(0) = objData.CreateParameter(sParamName, DBType, sValues)

                        If Not bSPValue Then

                            dDataView = BLLDF.ExecuteStoredProcedureData( _
                                       nDB, _
                                       sName, _
                                       sParams).DefaultView

                            If Not IsNothing(dDataView) Then
                                If dDataView.Count <= 0 Then bRetVal = False
                            Else
                                bRetVal = False
                            End If
                        Else
                            i = 0

                            ' The scalar result is assigned to the Short counter; any nonzero
                            ' value counts as found.
                            i = BLLDF.ExecuteStoredProcedureValue(nDB, sName, sParams)

                            bRetVal = i <> 0

                        End If
                    Else
                        If i > 1 Then
                            Dim sParams(CInt(i - 1)) As System.Data.Common.DbParameter
                            ' The bound is again read once at the start. Text values from the pair
                            ' form were quoted only for the SELECT path, so here they go to the
                            ' procedure as raw strings.
                            For i = 0 To CShort(i) - 1

                                sTempText = scType.Item(i).ToString
                                If sTempText = "int" Then
                                    DBType = System.Data.DbType.Int64
                                Else
                                    If sTempText = "str" Then
                                        DBType = System.Data.DbType.String
                                    End If
                                End If
                                sParamName = "@" & scWhereFields(i).ToString

                                sParams(i) = objData.CreateParameter(sParamName, DBType, scWhereValues(i).ToString)
                            Next i

                            If Not bSPValue Then

                                dDataView = BLLDF.ExecuteStoredProcedureData( _
                                            nDB, _
                                            sName, _
                                            sParams).DefaultView

                                If Not IsNothing(dDataView) Then
                                    If dDataView.Count <= 0 Then bRetVal = False
                                Else
                                    bRetVal = False
                                End If
                            Else
                                i = 0

                                i = BLLDF.ExecuteStoredProcedureValue( _
                                           nDB, _
                                           sName, _
                                           sParams)

                                bRetVal = i <> 0
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A missing table, bad field name or failed conversion lands here; dDataView may be
            ' left as it was before the call.
            bRetVal = False
        End Try

        FindADORecord = bRetVal
    End Function
    ''' <summary>
    ''' Returns one field of the first row where sFieldCode equals sWhatCode, or of the first row of
    ''' the whole table when sFieldCode is empty, with sOrder deciding which row comes first.
    ''' Returns "" when nothing matches or on any error, including a non-numeric sWhatCode with
    ''' bNumeric set.
    ''' </summary>
    Public Function FindADORecordString(ByVal nDB As Short, _
                                  ByVal sTable As String, _
                                  ByVal sField As String, _
                                  ByVal sFieldCode As String, _
                                  ByVal sWhatCode As String, _
                                  ByVal sOrder As String, _
                                  Optional ByVal bNumeric As Boolean = False) As String

        Dim objData As DataView
        Dim sSQL As String
        Dim Ly_End_Result As String = String.Empty

        Try
            If sFieldCode <> "" Then
                If bNumeric Then
                    ' A numeric code is written in invariant form by FormatSqlNumber; a text code
                    ' is trimmed and quoted.
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] WHERE (([" & sFieldCode & "]=" & FormatSqlNumber(sWhatCode) & ")) "
                Else
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] WHERE (([" & sFieldCode & "]='" & F.CheckForQuote(Trim(sWhatCode)) & "')) "
                End If
            Else
                If bNumeric Then
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] "
                Else
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] "
                End If
            End If

            If Not sOrder = "" Then
                ' sOrder is appended as given after ORDER by, so bracketing names with spaces is
                ' up to the caller.
                sSQL &= "ORDER by " & sOrder & ";"
            End If

            objData = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView

            If objData.Count > 0 Then
                Ly_End_Result = objData(0).Item(sField).ToString
            End If
        Catch ex As Exception
        End Try
        FindADORecordString = Ly_End_Result
    End Function
    ''' <summary>
    ''' Builds and runs the same single-field lookup as FindADORecordString when sFieldCode is not
    ''' blank, using the same numeric and text quoting.
    ''' </summary>
    Public Function FindADOUpdate(ByVal nDB As Short, _
                                  ByVal sTable As String, _
                                  ByVal sField As String, _
                                  ByVal sFieldCode As String, _
                                  ByVal sWhatCode As String, _
                                  Optional ByVal bNumeric As Boolean = False) As Boolean

        Dim objData As DataView
        Dim sSQL As String
        Dim bModif As Boolean

        Try
            If Trim(sFieldCode).Length > 0 Then

                If bNumeric Then
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] WHERE (([" & sFieldCode & "]=" & FormatSqlNumber(sWhatCode) & ")) "
                Else
                    sSQL = "SELECT [" & sTable & "].[" & sField & "] FROM [" & sTable & "] WHERE (([" & sFieldCode & "]='" & F.CheckForQuote(Trim(sWhatCode)) & "')) "
                End If

                objData = BLLDF.ExecuteDataTable(nDB, sSQL).DefaultView

                If objData.Count > 0 Then

                Else

                End If
            End If

        Catch ex As Exception
        End Try
        FindADOUpdate = bModif
    End Function
    ''' <summary>
    ''' Parses with the invariant culture and writes back in the invariant culture, so "1.5" stays
    ''' "1.5" on a machine that uses a decimal comma. Float allows surrounding spaces, a sign and an
    ''' exponent: " 1e3 " gives "1000". Non-numbers throw FormatException, which the calling lookups
    ''' catch and turn into an empty or False result.
    ''' </summary>
    Private Function FormatSqlNumber(ByVal sValue As String) As String
        Return Decimal.Parse(Trim(sValue), _
                             System.Globalization.NumberStyles.Float, _
                             System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Closes and then disposes the active MDI child of frmMain, then refreshes the main form and
    ''' its button state. A nonzero MdiChildren.Length converts to True.
    ''' </summary>
    Public Sub DisposeChildControls()
        Try
            If frmMain.MdiChildren.Length Then
                Dim frmChild As System.Windows.Forms.Form = frmMain.ActiveMdiChild
                frmChild.Close()
                frmChild.Dispose()
                frmMain.Update()
                frmMain.SetButtonState()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as DisposeChildControls, but disposes the active child without calling Close first.
    ''' </summary>
    Public Sub DisposeChildControls1()
        Try
            If frmMain.MdiChildren.Length Then

                frmMain.ActiveMdiChild.Dispose()
                frmMain.Update()
                frmMain.SetButtonState()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads language-specific labels for selected report variables. nVarPtrs holds indexes into
    ''' sReportVars from position 1 to nWhatCount; column 1 holds the variable name and column 2
    ''' receives the label. The label falls back from the language column to "Label 1" and then to
    ''' the original text in sReportOrigVars. Variables missing from Reports are inserted.
    ''' </summary>
    Public Sub GetReportVarsLang_Rep(ByVal nVarPtrs() As Short, _
                                 ByVal nWhatCount As Short, _
                                 ByVal nWhatLang As Short)

        Dim nPtr As Integer
        Dim nStart As Short
        Dim sField As String
        Dim nLen As Short
        Dim objTempData As DataView
        Dim bRetVal As Boolean
        Dim objutfield As CreateutField
        Try
            ' Builds the column name, so language 2 reads "Label 2".
            sField = "Label " & Format(nWhatLang, "")

            For nStart = 1 To nWhatCount
                nPtr = nVarPtrs(nStart)
                objTempData = New DataView
                ' The "::" prefix keeps the variable name quoted even when it looks numeric.
                bRetVal = FindADORecord(0, 1, objTempData, "Reports", "Variable", "::" & sReportVars(nPtr, 1), "")

                If bRetVal Then
                    ' A label of only spaces passes this length test, trims to empty and then
                    ' falls back to "Label 1".
                    If objTempData(0).Item(sField).ToString.Length > 0 Then

                        sReportVars(nPtr, 2) = Trim(objTempData(0).Item(sField).ToString)

                        If sReportVars(nPtr, 2) = "" Then
                            sReportVars(nPtr, 2) = Trim(objTempData(0).Item("Label 1").ToString)
                            If sReportVars(nPtr, 2) = "" Then
                                sReportVars(nPtr, 2) = sReportOrigVars(nPtr)
                            End If
                        End If
                    Else
                        sReportVars(nPtr, 2) = sReportOrigVars(nPtr)
                    End If
                Else
                    ' A missing variable gets a Reports row holding only Variable, so later
                    ' lookups find a row; the original text is used for now.
                    objutfield = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    objutfield.SetSQLFields("Variable", sReportVars(nPtr, 1), 1)

                    arrField = Nothing
                    arrField = objutfield.GetSQLFields()

                    BLLDF.AddData(1, arrField, "Reports")

                    sReportVars(nPtr, 2) = sReportOrigVars(nPtr)

                End If
                ' Entry 74's label must contain "=", so "Total" becomes "Total="; a label that
                ' already has one is kept.
                If nPtr = 74 Then
                    nLen = InStr(1, sReportVars(nPtr, 2), "=", CompareMethod.Binary)
                    If nLen <= 0 Then
                        sReportVars(nPtr, 2) = sReportVars(nPtr, 2) & "="
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same as GetReportVarsLang_Rep but for every variable from 1 to NUM_REPORT_VARS and without
    ''' the "Label 1" fallback: an empty language column gives the original text. With On Error
    ''' Resume Next a failing variable is skipped and the loop goes on.
    ''' </summary>
    Public Sub GetReportVarsLang(ByVal nWhatLang As Int32)
        On Error Resume Next

        Dim sTest As String
        Dim i As Int32
        Dim sField As String
        Dim objTempData As DataView
        Dim bRetVal As Boolean

        sField = "Label " & Format(nWhatLang, "")
        For i = 1 To globalvars.NUM_REPORT_VARS
            objTempData = New DataView
            bRetVal = FindADORecord(0, 1, objTempData, "Reports", "Variable", "::" & sReportVars(i, 1), "")

            If bRetVal Then
                ' A label of only spaces passes this test and is stored trimmed, so it becomes
                ' empty.
                If objTempData(0).Item(sField).ToString.Length > 0 Then

                    sTest = Trim(objTempData(0).Item(sField).ToString)

                    sReportVars(i, 2) = Trim(objTempData(0).Item(sField).ToString)

                Else
                    sReportVars(i, 2) = sReportOrigVars(i)
                End If
            Else
                Dim objutfield As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                objutfield.SetSQLFields("Variable", sReportVars(i, 1), 1)

                arrField = Nothing
                arrField = objutfield.GetSQLFields()

                BLLDF.AddData(1, arrField, "Reports")


                sReportVars(i, 2) = sReportOrigVars(i)

            End If

        Next i

    End Sub
    ''' <summary>
    ''' Only nType 3 does work: it finds the first entry in sReportVars whose name is sWhatLabel and
    ''' returns the name for nIndex 0, or the current label otherwise. Other types and unknown names
    ''' return "".
    ''' </summary>
    Public Function ShowReportLabels(ByVal sWhatLabel As String, _
                              ByVal nIndex As Short, _
                              ByVal nType As Short) As String
        Dim sReturn As String = String.Empty
        Dim i As Short
        Dim nPtr1 As Integer
        Dim sTempWhat As String
        Try
            Select Case nType
                Case 1
                Case 2
                Case 3
                    ' UBound of the two-dimensional array without a dimension argument gives the
                    ' bound of the first dimension, the last variable index.
                    nPtr1 = UBound(sReportVars)
                    sTempWhat = sWhatLabel

                    For i = 1 To nPtr1
                        If sReportVars(i, 1) = sTempWhat Then
                            If nIndex = 0 Then
                                sReturn = sReportVars(i, 1)
                            Else
                                sReturn = sReportVars(i, 2)
                            End If
                            Exit For
                        End If
                    Next
                Case 4

            End Select

        Catch ex As Exception

        End Try

        ShowReportLabels = sReturn

    End Function
    ''' <summary>
    ''' Heading text for an object header column. The section "Object Header Fields", keyed by the
    ''' combined field name, wins when it has an entry. Otherwise a built-in English name and its
    ''' grid column number are chosen, and frmObjectDetails key "grd3_col" plus that number
    ''' overrides the name when present. "Orhnum/Pohnum" with neither entry gives "Order Nr", but a
    ''' grd3_col2 entry replaces it.
    ''' </summary>
    Public Function GetObjectHeaderName(ByVal sOrigName As String) As String
        Dim sTemp As String = String.Empty
        Dim sName As String = String.Empty
        Dim sIndex As String = String.Empty
        Dim sGridName As String = String.Empty

        ' With On Error Resume Next a failed profile read leaves the name as built so far.
        On Error Resume Next

        sIndex = sOrigName
        sTemp = profile.ReadProfileString("Object Header Fields", sIndex, globalvars.g_sFrmLngFile)
        If sTemp <> "" Then
            sName = Trim(sTemp)
        Else
            Select Case sOrigName
                Case "Orhdateor/Pohdatepo"
                    sName = "Order Date"
                    sGridName = "0"
                Case "Orhdeldate/Pohdatedel"
                    sName = "Delivery Date"
                    sGridName = "1"
                Case "Orhnum/Pohnum"
                    sName = "Order Nr"
                    sGridName = "2"
                Case "Orhdeladnum/Pohdeladnum"
                    sName = "Delivery Address"
                    sGridName = "3"
                Case "Orhnuminv/Pohnumpo"
                    sName = "Invoice Nr/PO Nr"
                    sGridName = "4"
                Case "Orhcusnum/Pohsupnum"
                    sName = "Customer/Supplier"
                    sGridName = "5"
                Case "Orhstatus/Pohstatus"
                    sName = "Status"
                    sGridName = "6"
                Case "Orhorby/Pohorby"
                    sName = "Order By"
                    sGridName = "7"
                Case "Open"
                    sName = "Open"
                    sGridName = "8"
            End Select
            ' For a name not listed above sGridName stays empty, so the key read is just
            ' "grd3_col" and the result stays empty unless that key exists.
            sIndex = profile.ReadProfileString("frmObjectDetails", "grd3_col" & sGridName, globalvars.g_sFrmLngFile)
            If sIndex <> "" Then
                sName = Trim(sIndex)
            End If
        End If

        GetObjectHeaderName = sName

    End Function
    ''' <summary>
    ''' Shows the description for a code from the table that index selects: 2 Conditions, 3 Boni, 5
    ''' ABC Codes 2, 6 Currencies in database 0, 7 Salesmen matched on numeric Nr. When a
    ''' description is found the text box gets the code; otherwise only the label is cleared. Other
    ''' indexes always clear the label.
    ''' </summary>
    Public Sub ShowLookUp(ByVal txt As Object, _
                          ByVal lbl As Object, _
                          ByVal sWhatCode As String, _
                          ByVal index As Short)

        Dim sTempCtl As String = String.Empty
        Try
            Select Case index
                Case 2
                    sTempCtl = FindADORecordString(1, "Conditions", "Description 1", "Code", sWhatCode, "")
                Case 3
                    sTempCtl = FindADORecordString(1, "Boni", "Description", "Code", sWhatCode, "")

                Case 5
                    sTempCtl = FindADORecordString(1, "ABC Codes 2", "Description", "Code", sWhatCode, "")

                Case 6
                    sTempCtl = FindADORecordString(0, "Currencies", "Text", "Currency", sWhatCode, "")

                Case 7
                    ' Salesman numbers are compared as numbers, and a non-numeric code makes
                    ' FormatSqlNumber fail inside FindADORecordString, which then returns "".
                    sTempCtl = FindADORecordString(1, "Salesmen", "Name", "Nr", sWhatCode, "", True)

                Case Else

            End Select
            If sTempCtl.ToString.Length > 0 Then
                txt.text = sWhatCode
                lbl.text = sTempCtl
            Else
                lbl.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes menu accelerator marks from trimmed text: a single "&amp;" is dropped and
    ''' "&amp;&amp;" becomes one "&amp;". "&amp;File" gives "File", and "Save &amp;&amp; Exit" gives
    ''' "Save &amp; Exit".
    ''' </summary>
    Public Function StripULine(ByVal sWhat As String) As String
        Dim sNew As String
        Dim sTemp As String = String.Empty
        Dim i As Integer

        StripULine = String.Empty
        Try
            sTemp = Trim(sWhat)
            For i = 1 To F.Length(sTemp)
                sNew = Mid(sTemp, i, 1)
                If sNew = "&" Then
                    ' Of a doubled pair the first "&" is kept because the next character is "&";
                    ' the second is dropped because the character after it is not "&".
                    If Mid(sTemp, i + 1, 1) = "&" Then
                        StripULine = StripULine & sNew
                    End If
                Else
                    StripULine = StripULine & sNew
                End If
            Next i
        Catch ex As Exception

        End Try

    End Function
    ''''''''''''''Check if Company is Trustee''''''''''''''''
    Public Function CheckIfTrustee() As Boolean
        ' Reads CpyTrusteeExprtDone for the current company from MLB001 in database 0. True only
        ' when the row exists and the field converts to True. The company number goes in as a
        ' single numeric value, so it is unquoted in the WHERE clause.
        Dim objDataViewTemp As New DataView
        Dim bRetVal As Boolean

        Try
            bRetVal = FindADORecord(0, 0, objDataViewTemp, "MLB001", "Cpynum", globalvars.g_lCompanyNr, "")

            If Not objDataViewTemp.Count = 0 Then
                ' Err is reset before the conversion, but inside Try a failed conversion jumps to
                ' Catch, and the function then returns its default False.
                Err.Number = 0
                CheckIfTrustee = objDataViewTemp(0).Item("CpyTrusteeExprtDone")

                If Err.Number <> 0 Then CheckIfTrustee = False
            End If
            Return CheckIfTrustee

        Catch e As Exception

        End Try
    End Function
    ''' <summary>
    ''' Resolves the full path of a report file. The MLCTF key is sCode plus a two-digit number:
    ''' "ARR" with 3 gives "ARR03", and 123 keeps only "23". The row's Text gives the file name.
    ''' When the final file does not exist, the result is "" and message 330 is shown.
    ''' </summary>
    Public Function GetReportFilename(ByVal nWhatReport As Short, _
                                      ByVal sCode As String) As String

        Dim sPath As String = String.Empty
        Dim objTempData As DataView = Nothing
        Dim bRetVal As Boolean
        Dim sWhat As String
        Dim sRPTPath As String = ""
        Dim sFullPath As String = ""
        Try
            sWhat = sCode & Right("00" & Format(nWhatReport, ""), 2)

            bRetVal = FindADORecord(0, 1, objTempData, "MLCTF", "Code", sWhat, "")


            If objTempData.Count > 0 Then sPath = Format(objTempData(0).Item("Text").ToString, "{0}")

            ' These four codes have their own report folder under "Path Settings"; any other code
            ' uses the global sRPTPath.
            Select Case sCode
                Case Is = "ARR" : sRPTPath = profile.ReadProfileString("Path Settings", "ARRPTFiles", "")
                Case Is = "APR" : sRPTPath = profile.ReadProfileString("Path Settings", "APRPTFiles", "")
                Case Is = "GLR" : sRPTPath = profile.ReadProfileString("Path Settings", "GLRPTFiles", "")
                Case Is = "SAL" : sRPTPath = profile.ReadProfileString("Path Settings", "SALRPTFiles", "")
            End Select
            ' The module folder is used only when the file exists there; otherwise the global
            ' folder is tried. A folder "Rep" gets its backslash first, so it is checked as "Rep\"
            ' plus the file name.
            If F.Length(sRPTPath) > 0 Then
                If F.Right(sRPTPath, 1) <> "\" Then sRPTPath = sRPTPath & "\"

                sFullPath = sRPTPath & sPath
                If Dir(sFullPath, FileAttribute.Normal) = "" Then
                    sPath = globalvars.sRPTPath & sPath
                Else
                    sPath = sFullPath
                End If
            Else
                sPath = globalvars.sRPTPath & sPath
            End If

            ' Names without a drive colon that are not UNC or rooted paths get the global report
            ' folder prefixed.
            If InStr(sPath, ":") = 0 And Not sPath = "" And Left(sPath, 2) <> "\\" And Left(sPath, 1) <> "/" Then
                sPath = globalvars.sRPTPath & sPath
            End If
            ' Dir returns "" for a missing file, so any path that does not exist is cleared and
            ' triggers the warning below.
            If Dir(sPath, FileAttribute.Normal) = "" Or sPath = "" Then
                sPath = ""
            End If

            If F.Length(sPath) <= 0 Then
                Beep()
                MsgBox(g_Messages.ShowMessage(330), MsgBoxStyle.Exclamation, "")
            End If

        Catch ex As Exception

        End Try

        GetReportFilename = sPath

    End Function
    ''' <summary>
    ''' Sets a Crystal formula field's text to a value from the current company's MLB001 row, as a
    ''' quoted literal. The formula name is matched in a variable table: CompanyVarsGL (from index
    ''' 1, Variable and Field members) for sType 3, CompanyVars (from index 0, columns 0 and 1) for
    ''' sType 5. Other types change nothing, and the first match wins.
    ''' </summary>
    Public Sub SendValues(ByVal fmla As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition, _
                          ByVal sType As Short)
        Dim nPtr As Integer
        Dim sItem As String
        Dim sField As String
        Dim sValue As String

        Dim objViewData As DataView
        Dim bRetVal As Boolean

        Try
            sItem = fmla.Name
            objViewData = New DataView
            bRetVal = FindADORecord(0, 0, objViewData, "MLB001", "Cpynum", globalvars.g_lCompanyNr, "")

            If bRetVal Then
                Select Case sType
                    Case Is = 1
                    Case Is = 2
                    Case Is = 3
                        For nPtr = 1 To UBound(CompanyVarsGL)
                            If sItem = CompanyVarsGL(nPtr).Variable Then
                                sField = CompanyVarsGL(nPtr).Field
                                If objViewData(0).Item(sField).ToString.Length <> 0 Then
                                    ' Format with an empty pattern gives the value's general text;
                                    ' an empty field gives the literal ''.
                                    sValue = Format(objViewData(0).Item(sField), "")
                                Else
                                    sValue = ""
                                End If
                                fmla.Text = "'" & F.CheckForQuote(sValue) & "'"
                                Exit For
                            End If
                        Next nPtr
                    Case Is = 4
                    Case Is = 5
                        For nPtr = 0 To UBound(CompanyVars)
                            If sItem = CompanyVars(nPtr, 0) Then
                                sField = CompanyVars(nPtr, 1)
                                If objViewData(0).Item(sField).ToString.Length <> 0 Then
                                    sValue = Format(objViewData(0).Item(sField), "")
                                Else
                                    sValue = ""
                                End If
                                fmla.Text = "'" & F.CheckForQuote(sValue) & "'"
                                Exit For
                            End If
                        Next nPtr

                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the List &amp; Label designer for sWhatReportName as a child of window f. Reports 1 to
    ''' 4 or 7 to 10 act only with nType 7: EditListGL1 runs first and then the Card project
    ''' designer opens. Other combinations in that first group do nothing.
    ''' </summary>
    Public Sub EditCentral(ByVal nReport As Int32, _
                           ByVal sWhatReportName As String, _
                           ByVal sDoctitle As String, _
                           ByVal f As System.Windows.Forms.Form, _
                           ByVal bWhatFlag As Boolean, _
                           ByVal nType As Int32)

        Try
            If sWhatReportName <> "" Then
                If nReport = 1 Or nReport = 2 Or nReport = 3 Or nReport = 4 Or nReport = 7 Or nReport = 8 _
                    Or nReport = 9 Or nReport = 10 Then

                    If nType = 5 Then
                    ElseIf nType = 6 Then
                    ElseIf nType = 7 Then
                        EditListGL1()

                        g_ListLabel.Core.LlDefineLayout(f.Handle, _
                                                        globalvars.SAPP_REAL_TITLE, _
                                                        combit.ListLabel17.LlProject.Card, _
                                                        sWhatReportName)
                    ElseIf nType = 12 Then
                    End If
                ElseIf nReport = 5 Or nReport = 6 _
                Or nReport = 7 Or nReport = 8 Then
                    If nType = 5 Then
                    ElseIf nType = 6 Then
                    ElseIf nType = 7 Then
                    ElseIf nType = 12 Then
                    End If
                    ' Since 7 and 8 match the first test, this designer call runs for reports 5
                    ' and 6, whatever nType is.
                    g_ListLabel.Core.LlDefineLayout(f.Handle, _
                                                    globalvars.SAPP_REAL_TITLE, _
                                                    combit.ListLabel17.LlProject.Card, _
                                                    sWhatReportName)


                ElseIf nReport = 3 Or nReport = 4 Then
                    If nType = 5 Then
                    ElseIf nType = 6 Then
                    ElseIf nType = 7 Then
                    ElseIf nType = 12 Then
                    End If

                    g_ListLabel.Core.LlDefineLayout(f.Handle, _
                                                    globalvars.SAPP_REAL_TITLE, _
                                                    combit.ListLabel17.LlProject.Label, _
                                                    sWhatReportName)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rules as ShowCCCOAccount, but finds the controls on Frm by name: "txt" plus nTextLoc
    ''' and "lkpInfo" plus nLabelLoc, so 3 and 2 give "txt3" and "lkpInfo2". The string indexer
    ''' searches only Frm's direct children, and a missing control yields Nothing, so setting its
    ''' text raises and Catch returns the current b.
    ''' </summary>
    Public Function ShowCCCOAccountAR(ByVal sWhatCode As String, _
                                      ByVal bWhatFlag As Int32, _
                                      ByVal Frm As System.Windows.Forms.Form, _
                                      ByVal nTextLoc As Int32, _
                                      ByVal nLabelLoc As Int32, _
                                      ByVal nWhatType As Int32) As Boolean

        Dim b, bShow As Boolean
        Dim nType As Int32
        Dim objTempData As DataView
        Dim sSQL As String
        Dim rsTemp As DataRowView

        Try
            If globalvars.g_bGL1ModOK Then
                If F.Length(sWhatCode) > 0 Then
                    ' Unlike ShowCCCOAccount, the code is quoted directly in this query instead of
                    ' going through FindADORecord.
                    sSQL = "select * from [Chart of Accounts] where Code = '" & F.CheckForQuote(sWhatCode) & "'"
                    objTempData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If objTempData.Count > 0 Then

                        rsTemp = objTempData.Item(0)
                        ' Locked is converted to Boolean implicitly; acceptance needs it true and
                        ' a Type equal to nWhatType.
                        bShow = rsTemp.Item("Locked")
                        If bShow Then
                            nType = F.GVal(rsTemp.Item("Type").ToString)
                            bShow = nType = nWhatType
                        End If

                        If bShow Then
                            b = True
                            If bWhatFlag Then
                                Frm.Controls("txt" & nTextLoc).Text = sWhatCode
                                Frm.Controls("lkpInfo" & nLabelLoc).Text = rsTemp.Item("Description").ToString
                                Frm.Controls("lkpInfo" & nLabelLoc).Tag = ""
                            End If
                        Else
                            Frm.Controls("txt" & nTextLoc).Text = sWhatCode
                            Frm.Controls("lkpInfo" & nLabelLoc).Text = ""
                            Frm.Controls("lkpInfo" & nLabelLoc).Tag = ""
                        End If

                        rsTemp = Nothing

                    Else
                        If bWhatFlag Then
                            Frm.Controls("txt" & nTextLoc).Text = sWhatCode
                            Frm.Controls("lkpInfo" & nLabelLoc).Text = ""
                            Frm.Controls("lkpInfo" & nLabelLoc).Tag = ""
                        End If
                    End If
                End If
            Else
                If bWhatFlag Then
                    Frm.Controls("txt" & nTextLoc).Text = sWhatCode
                    Frm.Controls("lkpInfo" & nLabelLoc).Text = ""
                    Frm.Controls("lkpInfo" & nLabelLoc).Tag = ""
                End If
                b = True
            End If
        Catch ex As Exception

        End Try
        Return b
    End Function
    ''' <summary>
    ''' Returns AcrProCode from the first MLB005 row for the module and form name, or "". Uses
    ''' FindADORecord's pair form: module 5 with "frmX" gives "1;5;2;frmX", matching AcrModNr=5 and
    ''' AcrProcess='frmX'. The sFormName parameter hides the module field of the same name.
    ''' </summary>
    Public Function GetAccessRights(ByVal nMod As Short, ByVal sFormName As String) As String
        Dim sWhereFields As String
        Dim sWhere As String
        Dim objTempData As New DataView
        Dim bTest As Boolean
        Dim sTempReadWrite As String = ""

        Try
            sWhereFields = "AcrModNr;AcrProcess"
            sWhere = "1;" & nMod & ";2;" & sFormName
            bTest = FindADORecord(0, 0, objTempData, "MLB005", sWhereFields, sWhere, "")

            If bTest Then
                sTempReadWrite = objTempData(0).Item("AcrProCode").ToString
            End If
        Catch ex As Exception

        End Try
        Return sTempReadWrite
    End Function
    ''''''''''''''Compares the database structure and configuration with the latest one that exists
    Public Sub TableStructure()

        ' Upgrades the database structure when the program version is newer than a module's stamp
        ' in MLCTF. It collects column and index schema, makes sure the FINCTS flag row exists,
        ' and compares stamps; if any listed module is older it runs that module's helper over
        ' every structure name, re-stamps the module, and then checks bit-column defaults. Any
        ' error shows message 127.
        Dim sMsg As String
        Dim bResult As Boolean
        Dim bAllFields As Boolean
        Dim bDoNotCheck As Boolean
        Dim dbCompanyHelper As New DbCompanyHelperDA

        Dim sTableNa As String
        Dim sSQLTN As String = ""

        Dim sTAAll As String
        Dim objSystem As Object = Nothing

        Dim arrFields As String()
        Dim i As Short
        Dim frm As System.Windows.Forms.Form = New System.Windows.Forms.Form

        Dim sAllModule As String
        Dim nModule As Integer
        Dim dttIndexes As DataTable = New DataTable
        Dim dttColumns As DataTable = New DataTable

        Dim sCurrent As String
        Dim sOlder As String = ""
        Dim nTemp As Integer
        Dim nFields As Integer

        Dim nTest As Integer
        Dim bTempResult As Boolean
        Dim sValue As String

        Try
            'Create Table Structure
            bResult = ProcessSchema(dttIndexes, dttColumns)

            ' Without the schema tables the helpers have nothing to compare against, so the
            ' upgrade stops here.
            If Not bResult Then Exit Sub

            'Create MLCTF
            bDoNotCheck = CheckMLCTF()

            ' frm now refers to the status form's default instance, so the Form created in the
            ' declaration is not used.
            frm = frmStatus
            ' Both branches list only module 7; bAllFields records whether CheckMLCTF reported the
            ' FINCTS flag as missing or "0". With one entry, Split gives a single element.
            If Not bDoNotCheck Then
                sAllModule = "7"
                If sAllModule.Contains("17") Then
                    sAllModule = Replace(sAllModule, "17", "8")
                End If
                bAllFields = False
            Else
                bAllFields = True
                sAllModule = "7"
            End If

            arrFields = Split(sAllModule, ";")

            If F.Length(sAllModule) = 0 Then

                Exit Sub
            End If


            ' The version stamp is Major.Minor.Revision of the program assembly, each part padded to
            ' four digits: 6.2.15 gives "0006.0002.0015". The padding makes the plain string
            ' comparison below follow numeric order while every part stays below 10000.
            sSQLTN = Format(System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major, "0000") & "." & Format(System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor, "0000") & "." & Format(System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Revision, "0000")

            'DB Structure
            bResult = False

            ' Looks for any listed module whose stamp is older. Modules found up to date are
            ' re-stamped with the current version; the first older one sets bResult, shows the
            ' status form and ends the search.
            For i = 0 To UBound(arrFields)
                sTableNa = GetCTFCode(arrFields(i).ToString)
                sOlder = g_DataFunctionsDB.GetCTF(sTableNa, "")  'Get version for module
                If sAllModule.Contains(arrFields(i).ToString) Then
                    If sOlder < sSQLTN Then

                        bResult = True
                        frm.Show()
                        frm.Cursor = Cursors.WaitCursor
                        Exit For
                    Else
                        bTempResult = g_DataFunctionsDB.SaveCTF(sTableNa, sSQLTN)
                    End If
                End If
            Next i

            If bResult Then

                For i = 0 To UBound(arrFields)

                    sTAAll = GetCTFCode(arrFields(i).ToString)
                    sOlder = g_DataFunctionsDB.GetCTF(sTAAll, "")  'Get version for module
                    objSystem = Nothing

                    ' With bAllFields every listed module is processed, otherwise only those
                    ' contained in sAllModule; with the current list both paths give 7.
                    If bAllFields Then
                        nModule = CInt(arrFields(i).ToString)
                    Else
                        nModule = 0
                        If sAllModule.Contains(arrFields(i).ToString) Then nModule = CInt(arrFields(i).ToString)
                    End If

                    Select Case nModule
                        Case Is = 5
                            objSystem = New ctsAR(g_nDatabaseType, BLLDF, g_DataFunctionsDB, g_DataFunctions)

                            objSystem.CompanyCurrency = globalvars.g_sCompanyCurrency
                            objSystem.CompanyFormat = globalvars.g_lCurrencyFormat
                            objSystem.DecimalDigits = globalvars.g_nDecimalDigits

                            ' nFields is the last structure index asked from the helper; the loop
                            ' below runs from 0 to nFields inclusive, so GL processes 56 names.
                            nFields = 34

                        Case Is = 6
                            objSystem = New ctsAP(g_nDatabaseType, BLLDF, g_DataFunctionsDB, g_DataFunctions)

                            objSystem.DateFormat = globalvars.g_sDateFormat
                            objSystem.CompanyCurrency = globalvars.g_sCompanyCurrency

                            nFields = 46

                        Case Is = 7
                            objSystem = New ctsGL(g_nDatabaseType, BLLDF, g_DataFunctionsDB, g_DataFunctions)

                            objSystem.g_sCompanyCurrency = globalvars.g_sCompanyCurrency
                            nFields = 55

                        Case Is = 8
                            objSystem = New ctsSalary(g_nDatabaseType, BLLDF, g_DataFunctionsDB, g_DataFunctions)

                            objSystem.lCompanyNr = globalvars.g_lCompanyNr
                            nFields = 47

                    End Select

                    If Not IsNothing(objSystem) Then

                        ' The helper gets the old and new stamps and the schema tables from
                        ' ProcessSchema, which it uses when running each structure name.
                        objSystem.OldVersion = sOlder
                        objSystem.CurVersion = sSQLTN
                        objSystem.dtIndex = dttIndexes
                        objSystem.dtColumn = dttColumns

                        ' The title message id is nBase3 + 151 + module number, so GL (7) uses
                        ' nBase3 + 158; each step line uses message nBase3 + 155 followed by the
                        ' structure name.
                        frm.Controls("lblTitle").Text = g_Messages.ShowMessage(globalvars.nBase3 + 151 + CInt(arrFields(i).ToString))
                        frm.Update()

                        bTempResult = True
                        CType(frm.Controls("lst0"), ListBox).Items.Clear()
                        For nTemp = 0 To nFields

                            Try
                                sCurrent = objSystem.GetStructureName(nTemp)
                                nTest = CType(frm.Controls("lst0"), ListBox).Items.Add(g_Messages.ShowMessage(globalvars.nBase3 + 155) & sCurrent & "...")
                                CType(frm.Controls("lst0"), ListBox).SelectedIndex = nTest
                                frm.Update()

                                ' Failures are collected, not fatal: a False result clears
                                ' bTempResult, and an exception shows message 127 and moves on to
                                ' the next name.
                                bTempResult = bTempResult And objSystem.RunTableStructure(sCurrent)

                            Catch ex As Exception
                                sValue = g_Messages.ShowMessage(127)
                                Beep()
                                MsgBox(sValue, MsgBoxStyle.Critical)
                            End Try
                        Next nTemp
                        If Not bTempResult Then
                            sValue = g_Messages.ShowMessage(127)
                            Beep()
                            MsgBox(sValue, MsgBoxStyle.Critical)
                        End If

                        ' Runs once per module after all structure steps, whatever their outcome.
                        objSystem.RunTableStructureAlways()
                    End If

                    ' The stamp is saved even after failures, so with an unchanged program version
                    ' the next start finds the module up to date and does not repeat the upgrade.
                    bTempResult = g_DataFunctionsDB.SaveCTF(sTAAll, sSQLTN)

                Next i


                ' dttColumns is replaced for SetBitDefault; the earlier table was only for the
                ' structure helpers.
                dttColumns = New DataTable

                bResult = SetBitDefault(dttColumns)

                If bResult Then
                    ' dBitField gets the collected columns and runs only when SetBitDefault
                    ' succeeded.
                    Dim objBitField As New dBitField(g_nDatabaseType, BLLDF, 0)
                    objBitField.dtColumn = dttColumns
                    objBitField.AlternativeCheckBitDefault2()
                End If

                frm.Cursor = Cursors.Default

                frm.Dispose()

            End If


        Catch e As Exception
            sMsg = g_Messages.ShowMessage(127)
            Beep()
            MsgBox(sMsg, MsgBoxStyle.Critical)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Collects column schema rows whose DATA_TYPE is 11 for each GL table, named by
    ''' ctGL.GetTableNames for indexes 1 to NUM_TABLES_ML, from the company database into dtColumn.
    ''' Returns True on success and stays False on any error; the connection is closed in Finally.
    ''' </summary>
    Private Function SetBitDefault(ByRef dtColumn As DataTable) As Boolean
        SetBitDefault = False

        Dim conSchema As Common.DbConnection = Nothing

        Dim s As Short
        Dim i As Short
        Dim nTables As Short
        Dim sTable As String

        Dim dbCompanyHelperDA As New DbCompanyHelperDA
        Dim GL As Object = Nothing
        Dim myRow As DataRow() = Nothing
        Try
            conSchema = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection() : conSchema.ConnectionString = dbCompanyHelperDA.ConnectionString
            conSchema.Open()

            ' This first call gives dtColumn the layout of the columns schema, so ImportRow below
            ' can copy rows into it.
            dtColumn = conSchema.GetSchema("Columns", New String() {Nothing, Nothing, "", Nothing})

            GL = New ctGL(g_nDatabaseType, BLLDF)

            nTables = globalVarsGL.NUM_TABLES_ML
            For s = 1 To nTables
                sTable = GL.GetTableNames(1, s)

                myRow = conSchema.GetSchema("Columns", New String() {Nothing, Nothing, sTable, Nothing}).Select("DATA_TYPE = '11'")

                For i = 0 To myRow.Length - 1
                    dtColumn.ImportRow(myRow(i))
                Next
            Next

            Return True
        Catch e As Exception
        Finally
            conSchema.Close()
        End Try
    End Function
    ''' <summary>
    ''' Maps a module number to its MLCTF version key; only "5" to "8" have keys, and anything else
    ''' gives "".
    ''' </summary>
    Private Function GetCTFCode(ByVal sModules As String) As String
        GetCTFCode = ""
        Try

            Select Case sModules
                Case Is = "5" : GetCTFCode = "FAR6"
                Case Is = "6" : GetCTFCode = "FAP6"
                Case Is = "7" : GetCTFCode = "FGL6"
                Case Is = "8" : GetCTFCode = "FSA6"

            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Looks for the MLCTF row with Code FINCTS. Returns True when the row is missing or its Text
    ''' is "0", and in that case adds a row with Text "1"; returns False when the row exists with
    ''' any other text. TableStructure stores the result as bDoNotCheck and sets bAllFields from it.
    ''' </summary>
    Private Function CheckMLCTF() As Boolean
        Dim objData As New DataView
        Dim bRetVal As Boolean
        Dim sTemp As String
        Dim objCreateutField As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Try
            bRetVal = FindADORecord(0, 1, objData, "MLCTF", "Code", "FINCTS", "")

            If Not bRetVal Then
                objCreateutField.SetSQLFields("Code", "FINCTS", 1)
            Else
                sTemp = objData(0).Item("Text").ToString
                If sTemp = "0" Then
                    bRetVal = False
                End If
            End If
            ' Text "1" is always set, and for a missing row Code FINCTS was set just before, so
            ' the insert carries both fields.
            objCreateutField.SetSQLFields("Text", "1", 1)

            arrField = Nothing
            arrField = objCreateutField.GetSQLFields

            If Not bRetVal Then
                BLLDF.AddData(1, arrField, "MLCTF")
            End If
        Catch ex As Exception

        End Try
        Return Not (bRetVal)
    End Function
    ''' <summary>
    ''' Fills dtColumn with the column schema of the tables from LoadCTSTablesColumns and dtIndex
    ''' with the index schema of those from LoadCTSTablesIndexes, both from the company database. It
    ''' then appends the columns of the LoadMainTables tables from the main database. Returns True
    ''' only when every step completes.
    ''' </summary>
    Private Function ProcessSchema(ByRef dtIndex As DataTable, ByRef dtColumn As DataTable) As Boolean

        Dim j As Short
        Dim i As Short
        Dim jj As Short
        Dim ii As Short
        Dim conSchema As Common.DbConnection = Nothing
        Dim dbCompanyHelperDA As New DbCompanyHelperDA
        Dim dttTempIndexes As DataTable
        Dim dbHelperDAO As New DbMainHelperDA

        ProcessSchema = False

        Try
            conSchema = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection() : conSchema.ConnectionString = dbCompanyHelperDA.ConnectionString
            conSchema.Open()

            ' The loader must run before the loop because the loop reads its names from arrTable.
            LoadCTSTablesColumns()

            'create columns
            dtColumn = conSchema.GetSchema("Columns", New String() {Nothing, Nothing, "", Nothing})

            ' The first GetSchema call set dtColumn's layout; each listed table's column rows are
            ' then imported into it one by one.
            For j = 0 To UBound(arrTable)
                dttTempIndexes = New DataTable
                dttTempIndexes = conSchema.GetSchema("Columns", New String() {Nothing, Nothing, arrTable(j), Nothing})

                For i = 0 To dttTempIndexes.Rows.Count - 1
                    dtColumn.ImportRow(dttTempIndexes.Rows(i))
                Next
            Next
            ' Array.Clear blanks the names but keeps the length; the next loader resizes the
            ' array.
            System.Array.Clear(arrTable, 0, arrTable.Length)


            LoadCTSTablesIndexes()

            dtIndex = conSchema.GetSchema("Indexes", New String() {Nothing, Nothing, Nothing, Nothing, ""})

            For jj = 0 To UBound(arrTable)
                dttTempIndexes = New DataTable
                dttTempIndexes = conSchema.GetSchema("Indexes", New String() {Nothing, Nothing, Nothing, Nothing, arrTable(jj)})

                For ii = 0 To dttTempIndexes.Rows.Count - 1
                    dtIndex.ImportRow(dttTempIndexes.Rows(ii))
                Next

            Next

            System.Array.Clear(arrTable, 0, arrTable.Length)

            ' The company connection is closed before the same variable is reopened with the main
            ' database's connection string.
            conSchema.Close()

            'load Main Tables
            conSchema = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection() : conSchema.ConnectionString = dbHelperDAO.ConnectionString
            conSchema.Open()

            LoadMainTables()

            For j = 0 To UBound(arrTable)
                dttTempIndexes = New DataTable
                dttTempIndexes = conSchema.GetSchema("Columns", New String() {Nothing, Nothing, arrTable(j), Nothing})

                For i = 0 To dttTempIndexes.Rows.Count - 1
                    dtColumn.ImportRow(dttTempIndexes.Rows(i))
                Next
            Next
            System.Array.Clear(arrTable, 0, arrTable.Length)


            conSchema.Close()

            Return True
        Catch e As Exception
        Finally
            If conSchema IsNot Nothing Then conSchema.Close()
        End Try
    End Function
    ''' <summary>
    ''' Main database tables: only MLB001. ReDim Preserve to index 0 cuts the shared array back to
    ''' one slot.
    ''' </summary>
    Private Sub LoadMainTables()
        Try
            Dim i As Integer = 0
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLB001"
        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads 49 table names at indexes 0 to 48, growing the array by one slot per name. Starting
    ''' with ReDim Preserve at index 0 cuts the array back first, so no names from an earlier loader
    ''' remain.
    ''' </summary>
    Private Sub LoadCTSTablesColumns()
        Try
            Dim i As Integer = 0
            ReDim Preserve arrTable(i)
            arrTable(i) = "Conditions"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLD005"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLB002"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Frutt Info"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG005"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG005T"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLC001"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG004"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Report Names"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Reminders"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "OD Table"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Previous_Reminder"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLCTF"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLDReservedInvoice"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "ReservedInvoice"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Supplier Pay Centers"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLK005 Info"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLK005"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Pay Centers"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLS001"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "DTAHistory"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "RecurBooking"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Chart of Accounts"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG001"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "BookingTempSingle"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "RecurBookStanding"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "RecurForBooking"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG003"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "VAT_ID_swiss"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG000"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLGTree"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Budget"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Employee"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Annual Table"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Transaction Details"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "H Transaction Details"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Salary Types"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Employees Children"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Salary Info"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "TempSalWiz1"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Report Names 1"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Transaction Header"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "H Transaction Header"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Summary Header"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "KK"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "BVG"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Summary Details"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "Holiday_Details"
            i = i + 1
            ReDim Preserve arrTable(i)
            arrTable(i) = "TaxStatement Header"

        Catch e As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only MLG005T has its index schema collected; ReDim Preserve to index 0 leaves just that
    ''' name.
    ''' </summary>
    Private Sub LoadCTSTablesIndexes()
        Try
            Dim i As Integer = 0
            ReDim Preserve arrTable(i)
            arrTable(i) = "MLG005T"

        Catch e As Exception
        End Try
    End Sub

End Module
