Imports Microsoft.Office.Interop
Imports com.inntact.common.FormattingUtil
Imports DevComponents.DotNetBar

''' <summary>
''' Runs product activation from a form and reports the outcome through nID, which callers read as
''' ReturnID: 0 means the license was recorded and the form closed, 1 a retryable failure or cancel,
''' and 2 invalid order data. The button handler or the free-period path copies the order number,
''' name and recommendation into the three string fields, then calls an activation routine. That
''' routine queries and writes license records on remote services and, only after the server side is
''' confirmed, saves the activation code and identity into the "AC" profile section. On load, a
''' stored end date decides whether the entry controls are hidden and the free license is activated
''' automatically.
''' </summary>
Public Class frmActivation

    ''' <summary>
    ''' Each activation attempt resets this to 1 first, so an exception or an unmatched server state
    ''' counts as failure. It becomes 0 only after the profile has been written, and 2 only for data
    ''' the server or the input check rejects.
    ''' </summary>
    Private nID As Short

    ''' <summary>
    ''' Shared between the click handler, Activation4Free and the activation routines, so all three
    ''' must be filled before an activation routine runs. Because the name is built as first &amp; "
    ''' " &amp; last, it is never empty when set that way.
    ''' </summary>
    Private sName As String
    ''' <summary>
    ''' It must hold a number, because the free-license check applies CDbl to it. Text such as "abc"
    ''' throws and lands in the activation routine's Catch.
    ''' </summary>
    Private sID As String
    Private sSalesman As String

    ''' <summary>
    ''' Read by the caller after the dialog closes to learn the activation result. Its values are 0,
    ''' 1 or 2 as set by the activation routines and the cancel button.
    ''' </summary>
    Public Property ReturnID() As Short
        Get
            Return nID

        End Get
        Set(ByVal Value As Short)
            nID = Value
        End Set
    End Property

    ''' <summary>
    ''' Hides every entry control and fills them with the fixed free-license values: order number 2,
    ''' first name "FREE" and the first recommendation. The same field capture the button uses then
    ''' produces sID "2" and sName "FREE ", which ActivateInntact_API matches after Trim and
    ''' ToUpper.
    ''' </summary>
    Private Sub Activation4Free()
        Try
            lbl0.Visible = False
            lbl1.Visible = False
            lbl2.Visible = False
            lbl4.Visible = False
            txt0.Visible = False
            txt1.Visible = False
            txt2.Visible = False
            cmd0.Visible = False
            cbo0.Visible = False

            ' The integer 2 is converted implicitly to the text "2", which becomes sID below.
            txt0.Text = 2
            txt1.Text = "FREE"
            ' This selects "Internet", the first entry added by LoadcboTable0, so that method must
            ' run first. With an empty list this line throws, and the outer Catch silently skips
            ' activation.
            cbo0.SelectedIndex = 0

            sID = txt0.Text
            sName = txt1.Text & " " & txt2.Text
            sSalesman = cbo0.Text
            If Trim(sSalesman) = "" Then
                Beep()
                lblErr.Text = "Please select Recommendation"
            Else
                ActivateInntact_API()

                ' The navigation value is saved after every attempt, whatever nID ends up as. A
                ' failure to save it is ignored.
                Try
                    Dim nI As Integer = 231
                    profile.SaveProfileString("frmMainMango", "Nav", nI, "")
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' There are two paths. For order 2 named "FREE", it collects customer details in
    ''' frmCustomerInfo, GETs that customer's license list as JSON and lets ReturnCustomer_lic_API
    ''' classify it. A new customer gets a generated code posted through POST_CustomerLic. For any
    ''' other order, it runs three page lookups against customer_lic: classify the order, check that
    ''' it has not been activated, then insert a record and query again to confirm it. Every success
    ''' path writes the profile, sets nID 0 and closes the form.
    ''' </summary>
    Private Sub ActivateInntact_API()
        Dim clsAPI As New modAPI
        Dim sResult As String
        Dim nState As Short

        Dim sActivationCode As String
        Dim sFN As String
        Dim sRow As String
        Dim sUrl As String

        Dim sFirstName As String
        Dim sLastName As String
        Dim sAddress As String
        Dim sCountry As String

        Dim oCustomerLicList As CustomerLicListModel


        Try
            ' Default to failure so that any branch that returns without a recognised state leaves
            ' the caller with 1.
            nID = 1

            ' And evaluates both sides. In practice only an empty sID is rejected here, since
            ' sName always contains at least a space.
            If sID <> "" And sName <> "" Then
                ' CDbl makes " 2 " and "2.0" match as well as "2". The name test ignores case and
                ' surrounding spaces, so "free " matches.
                If CDbl(sID) = 2 And sName.ToUpper.Trim = "FREE" Then
                    ' The global host URL is set before the request and stays set for any later
                    ' code that reads it.
                    g_sHostURL = "http://licensing.example/restapi.svc/"
                    ' ShowDialog blocks until the customer dialog closes, so its text boxes can be
                    ' read next. The instance is disposed only at the end of this branch.
                    frmCustomerInfo.ShowDialog()

                    sCountry = frmCustomerInfo.txt0.Text
                    sAddress = frmCustomerInfo.txt1.Text
                    sFirstName = frmCustomerInfo.txt2.Text
                    sLastName = frmCustomerInfo.txt3.Text
                    ' The trimmed sID and the upper-cased, trimmed name form the path. For
                    ' example, "2" and "free " become getCustomerLic_gjson/2/FREE.
                    sUrl = g_sHostURL & "getCustomerLic_gjson/" & Trim(sID) & "/" & Trim(sName.ToUpper.Trim)
                    sResult = clsAPI.urlGET_j(sUrl, 20, "Password!")
                    ' A response that is not valid JSON for CustomerLicListModel throws and is
                    ' reported as "API not connected".
                    oCustomerLicList = Newtonsoft.Json.JsonConvert.DeserializeObject(Of CustomerLicListModel)(sResult)


                    ' 0 means no activation is recorded yet and 1 means the allowance is used up.
                    ' Any other value shows no message and leaves nID at 1.
                    nState = ReturnCustomer_lic_API(oCustomerLicList)
                    If nState = 0 Then
                        sActivationCode = ReturnActivationCode("cymerix")
                        ' The allowance sent is g_nNo_allowed - 1, so a global value of 3 records
                        ' 2. The profile is written only when the POST reports True.
                        If POST_CustomerLic(sID, sName, sActivationCode, sSalesman, sCountry, sAddress, sFirstName, sLastName, g_nNo_allowed - 1) = True Then
                            profile.SaveProfileString("AC", "ActivationCode", sActivationCode, "")
                            profile.SaveProfileString("AC", "ID", sID, "")
                            profile.SaveProfileString("AC", "Name", sName, "")
                            profile.SaveProfileString("AC", "Salesman", sSalesman, "")
                            nID = 0
                            ' nID is set before Close so the caller reads 0 once the dialog
                            ' returns.
                            Me.Close()
                        Else
                            Beep()
                            lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                            nID = 1
                        End If

                    ElseIf nState = 1 Then
                        Beep()
                        lblErr.Text = "Allowed activation already been used."
                        nID = 1
                    End If
                    ' Disposing the default instance means the next use of frmCustomerInfo starts
                    ' with empty fields. An exception above skips this line.
                    frmCustomerInfo.Dispose()

                Else

                    webVar = New WebVariables
                    With webVar
                        .ClearVars()
                        .sTable = "customer_lic"

                        .g_sURL = "http://shop.example/shop/opencustomers.php"
                        .g_sPass = "YOUR_PASSWORD"
                        .g_sSite = "view=customer_lic"
                        .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                    End With
                    ' Mode 0 classifies the order: 0 new, 1 invalid and 2 unpaid, per the Case
                    ' labels below.
                    nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 0) 'check if customer order already exist
                    Select Case nState
                        Case 0  'new customer order
                            webVar = New WebVariables
                            With webVar
                                .ClearVars()
                                .sTable = "customer_lic"
                                .g_sURL = "http://shop.example/shop/opencustomers.php"
                                .g_sPass = "YOUR_PASSWORD"
                                .g_sSite = "view=customer_lic"
                                .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                            End With
                            ' The same lookup in mode 1 checks whether the activation was already
                            ' used. 0 allows it to go on.
                            nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 1) 'check if customer order already exist
                            If nState = 0 Then
                                sActivationCode = ReturnActivationCode("cymerix")  'calculate the activation code
                                'write record to web to allow login to website if there is connaction to the internet.
                                'fields are:  orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation
                                'with the activation code -  to initiate the installion code is inserted directly in the software
                                webVar = New WebVariables
                                With webVar
                                    .ClearVars()
                                    .sTable = "customer_lic"
                                    .g_sURL = "http://shop.example/shop/insertcustomers.php"
                                    .g_sPass = "YOUR_PASSWORD"
                                    sFN = "orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation"
                                    ' Values are joined with "*;*" in the order listed in sFN. For
                                    ' example, sID "1234", name "A B", code "X" and "Internet"
                                    ' give 1234*;*A B*;*X*;*1*;*1*;*Internet. Here both
                                    ' no_activated and no_allowed are 1.
                                    sRow = sID & "*;*" & sName & "*;*" & sActivationCode & "*;*" & "1" & "*;*" & "1" & "*;*" & sSalesman
                                    .g_sSite = "vTN=customer_lic"
                                    .g_sSite = .g_sSite & "&vFN=" & sFN & "&vRow=" & sRow
                                End With
                                ' The parameterless call performs the insert described by webVar
                                ' and returns True on success.
                                If WebShowMessagesOrders() = True Then
                                    webVar = New WebVariables
                                    With webVar
                                        .ClearVars()
                                        .sTable = "customer_lic"
                                        .g_sURL = "http://shop.example/shop/opencustomers.php"
                                        .g_sPass = "YOUR_PASSWORD"
                                        .g_sSite = "view=customer_lic"
                                        .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                                    End With
                                    ' Mode 2 re-reads the record just inserted. Only 0 counts as
                                    ' confirmed, so the profile is never written for an insert
                                    ' that cannot be read back.
                                    nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 2) 'check if updated well in the web.
                                    If nState = 0 Then  'if updated then write all needed data into the register as an credential of activation. in the case we need it for something.
                                        profile.SaveProfileString("AC", "ActivationCode", sActivationCode, "")
                                        profile.SaveProfileString("AC", "ID", sID, "")
                                        profile.SaveProfileString("AC", "Name", sName, "")
                                        profile.SaveProfileString("AC", "Salesman", sSalesman, "")
                                        nID = 0
                                        Me.Close()
                                    ElseIf nState = 1 Then
                                        Beep()
                                        lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                                        nID = 1
                                    End If
                                Else
                                    Beep()
                                    lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                                    nID = 1
                                End If
                            ElseIf nState = 1 Then
                                Beep()
                                lblErr.Text = "Allowed activation already been used."
                                nID = 1
                            End If
                        ' The order is rejected as invalid data, so nID is 2 rather than the
                        ' retryable 1.
                        Case 1 'invalid order
                            Beep()
                            lblErr.Text = "Invalid activation Data"
                            nID = 2
                        Case 2 'paid become 1 only if client paid
                            Beep()
                            lblErr.Text = "Order not yet paid." & vbNewLine & "Please go back to the website to correctly place your order."
                            nID = 1
                    End Select
                End If
            Else
                Beep()
                lblErr.Text = "Invalid activation Data"
                nID = 2
            End If
        Catch ex As Exception
            Beep()
            lblErr.Text = "API not connected."
            nID = 1
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both buttons and branches on the sender's name through late binding. cmd0
    ''' activates. cmd1 clears the captured fields and reports 1 without closing the form.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case sender.name
                Case "cmd0"
                    sID = txt0.Text
                    sName = txt1.Text & " " & txt2.Text
                    sSalesman = cbo0.Text
                    ' A recommendation is required, and LoadcboTable0 leaves nothing selected.
                    ' Activation is therefore refused until the user picks an entry, before any
                    ' network call.
                    If Trim(sSalesman) = "" Then
                        Beep()
                        lblErr.Text = "Please select Recommendation"
                    Else
                        ActivateInntact_API()
                    End If
                Case "cmd1"
                    sID = ""
                    sName = ""
                    sSalesman = ""
                    nID = 1
            End Select
        Catch ex As Exception

        End Try
        ' This sits outside the Try, so the cursor is restored even when activation throws.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors the page-based path of ActivateInntact_API. In the free case it skips the JSON
    ''' lookup and goes straight to the mode 1 lookup, then inserts with g_nNo_allowed - 1 allowed.
    ''' Its Catch sets nID 1 without showing a message.
    ''' </summary>
    Private Sub ActivateInntact()

        Dim nState As Short
        Dim sActivationCode As String
        Dim sFN As String
        Dim sRow As String

        Try
            nID = 1

            If sID <> "" And sName <> "" Then
                If CDbl(sID) = 2 And sName.ToUpper.Trim = "FREE" Then
                    frmCustomerInfo.ShowDialog()

                    ' The recommendation chosen in the combo is replaced by the value the customer
                    ' dialog exposes.
                    sSalesman = frmCustomerInfo.gCustomerInfo
                    webVar = New WebVariables
                    With webVar
                        .ClearVars()
                        .sTable = "customer_lic"

                        .g_sURL = "http://shop.example/shop/opencustomers.php"
                        .g_sPass = "YOUR_PASSWORD"
                        .g_sSite = "view=customer_lic"
                        .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                    End With
                    nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 1) 'check if customer order already exist
                    If nState = 0 Then  'new customer order
                        sActivationCode = ReturnActivationCode("cymerix")  'calculate the activation code
                        'write record to web to allow login to website if there is connaction to the internet.
                        'fields are:  orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation
                        'with the activation code -  to initiate the installion code is inserted directly in the software
                        webVar = New WebVariables
                        With webVar
                            .ClearVars()
                            .sTable = "customer_lic"
                            .g_sURL = "http://shop.example/shop/insertcustomers.php"
                            .g_sPass = "YOUR_PASSWORD"
                            sFN = "orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation"
                            ' Unlike the regular path, the allowance comes from the global. With
                            ' g_nNo_allowed 3, the row carries 2 in no_allowed.
                            sRow = sID & "*;*" & sName & "*;*" & sActivationCode & "*;*" & "1" & "*;*" & (g_nNo_allowed - 1) & "*;*" & sSalesman
                            .g_sSite = "vTN=customer_lic"
                            .g_sSite = .g_sSite & "&vFN=" & sFN & "&vRow=" & sRow
                        End With
                        If WebShowMessagesOrders() = True Then
                            webVar = New WebVariables
                            With webVar
                                .ClearVars()
                                .sTable = "customer_lic"
                                .g_sURL = "http://shop.example/shop/opencustomers.php"
                                .g_sPass = "YOUR_PASSWORD"
                                .g_sSite = "view=customer_lic"
                                .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                            End With
                            nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 2) 'check if updated well in the web.
                            If nState = 0 Then  'if updated then write all needed data into the register as an credential of activation. in the case we need it for something.
                                profile.SaveProfileString("AC", "ActivationCode", sActivationCode, "")
                                profile.SaveProfileString("AC", "ID", sID, "")
                                profile.SaveProfileString("AC", "Name", sName, "")
                                profile.SaveProfileString("AC", "Salesman", sSalesman, "")
                                nID = 0
                                Me.Close()
                            ElseIf nState = 1 Then
                                Beep()
                                lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                                nID = 1
                            End If
                        Else
                            Beep()
                            lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                            nID = 1
                        End If
                    ElseIf nState = 1 Then
                        Beep()
                        lblErr.Text = "Allowed activation already been used."
                        nID = 1
                    End If
                    frmCustomerInfo.Dispose()

                Else

                    webVar = New WebVariables
                    With webVar
                        .ClearVars()
                        .sTable = "customer_lic"

                        .g_sURL = "http://shop.example/shop/opencustomers.php"
                        .g_sPass = "YOUR_PASSWORD"
                        .g_sSite = "view=customer_lic"
                        .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                    End With
                    nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 0) 'check if customer order already exist
                    Select Case nState
                        Case 0  'new customer order
                            webVar = New WebVariables
                            With webVar
                                .ClearVars()
                                .sTable = "customer_lic"
                                .g_sURL = "http://shop.example/shop/opencustomers.php"
                                .g_sPass = "YOUR_PASSWORD"
                                .g_sSite = "view=customer_lic"
                                .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                            End With
                            nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 1) 'check if customer order already exist
                            If nState = 0 Then
                                sActivationCode = ReturnActivationCode("cymerix")  'calculate the activation code
                                'write record to web to allow login to website if there is connaction to the internet.
                                'fields are:  orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation
                                'with the activation code -  to initiate the installion code is inserted directly in the software
                                webVar = New WebVariables
                                With webVar
                                    .ClearVars()
                                    .sTable = "customer_lic"
                                    .g_sURL = "http://shop.example/shop/insertcustomers.php"
                                    .g_sPass = "YOUR_PASSWORD"
                                    sFN = "orders_id,customers_name,activation_code,no_activated,no_allowed,Recommendation"
                                    sRow = sID & "*;*" & sName & "*;*" & sActivationCode & "*;*" & "1" & "*;*" & "1" & "*;*" & sSalesman
                                    .g_sSite = "vTN=customer_lic"
                                    .g_sSite = .g_sSite & "&vFN=" & sFN & "&vRow=" & sRow
                                End With
                                If WebShowMessagesOrders() = True Then
                                    webVar = New WebVariables
                                    With webVar
                                        .ClearVars()
                                        .sTable = "customer_lic"
                                        .g_sURL = "http://shop.example/shop/opencustomers.php"
                                        .g_sPass = "YOUR_PASSWORD"
                                        .g_sSite = "view=customer_lic"
                                        .g_sSite = .g_sSite & "&valWhere1=" & sName & "&valWhere2=" & F.GVal(sID).ToString
                                    End With
                                    nState = WebShowMessagesOrders(webVar.sTable, sID, sName, 2) 'check if updated well in the web.
                                    If nState = 0 Then  'if updated then write all needed data into the register as an credential of activation. in the case we need it for something.
                                        profile.SaveProfileString("AC", "ActivationCode", sActivationCode, "")
                                        profile.SaveProfileString("AC", "ID", sID, "")
                                        profile.SaveProfileString("AC", "Name", sName, "")
                                        profile.SaveProfileString("AC", "Salesman", sSalesman, "")
                                        nID = 0
                                        Me.Close()
                                    ElseIf nState = 1 Then
                                        Beep()
                                        lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                                        nID = 1
                                    End If
                                Else
                                    Beep()
                                    lblErr.Text = "Activation not successfull." & vbNewLine & "Be sure you have connection to the internet."
                                    nID = 1
                                End If
                            ElseIf nState = 1 Then
                                Beep()
                                lblErr.Text = "Allowed activation already been used."
                                nID = 1
                            End If
                        Case 1 'invalid order
                            Beep()
                            lblErr.Text = "Invalid activation Data"
                            nID = 2
                        Case 2 'paid become 1 only if client paid
                            Beep()
                            lblErr.Text = "Order not yet paid." & vbNewLine & "Please go back to the website to correctly place your order."
                            nID = 1
                    End Select
                End If
            Else
                Beep()
                lblErr.Text = "Invalid activation Data"
                nID = 2
            End If
        Catch ex As Exception
            ' The failure is recorded for the caller, but lblErr keeps whatever text it had.
            nID = 1
        End Try
    End Sub

    ''' <summary>
    ''' LoadcboTable0 must run before the free-period check, because Activation4Free selects index 0
    ''' of that list.
    ''' </summary>
    Private Sub frmActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)
            LoadcboTable0()

            ' The literal is converted to a Date implicitly. After the first run, the stored
            ' EndDate decides the free period instead.
            Dim FreeUntil As Date = "01/01/2025"
            Dim sTmp As String
            sTmp = profile.ReadProfileString("AC", "EndDate", "")
            ' On the first run, no end date is stored yet. The default is saved together with a
            ' newly generated FreeAC code, so both are created only once.
            If Trim(sTmp).Length = 0 Then
                ' ToString and the later implicit conversion both use the current culture. A
                ' stored value that no longer parses throws into the silent Catch, and free
                ' activation is skipped.
                profile.SaveProfileString("AC", "EndDate", FreeUntil.ToString, "")
                profile.SaveProfileString("AC", "FreeAC", ReturnActivationCode("cymerix"), "")
            Else
                FreeUntil = sTmp
            End If

            ' Comparing OLE Automation date values means free activation runs only while the
            ' current moment is strictly before the end date.
            If Now.ToOADate < FreeUntil.ToOADate Then
                Activation4Free()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the fixed recommendation list. The order matters, because Activation4Free relies on
    ''' index 0. Setting SelectedIndex to -1 leaves cbo0.Text empty, which makes the button path
    ''' demand a choice.
    ''' </summary>
    Private Sub LoadcboTable0()
        Try
            cbo0.Items.Clear()
            cbo0.Items.Add("Internet")
            cbo0.Items.Add("Werbung")
            cbo0.Items.Add("Empfehlung")
            cbo0.Items.Add("Empfehlung durch Max Muster")
            cbo0.Items.Add("Empfehlung durch Anna Beispiel")
            cbo0.Items.Add("Empfehlung durch Peter Probe")
            cbo0.Items.Add("Empfehlung durch Lisa Vorlage")
            cbo0.SelectedIndex = -1
        Catch ex As Exception

        End Try
    End Sub

End Class
