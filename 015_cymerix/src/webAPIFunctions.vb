''' <summary>
''' Sends license and form data to web endpoints. ReturnCustomer_lic_API scans a license list and
''' returns 1 once an entry with an activation code has used up its allowed activations, or on any
''' error; otherwise it returns 0. POST_CustomerLic posts one license record as JSON to g_sHostURL
''' and returns False on any exception. WebBridge and WebBridge1 post "acc=..." form data to URL
''' through a proxy built from webVar settings and keep the reply in XMLResponse; callers set
''' Account, URL and PostData, call Connect, then read XMLResponse. Connect writes a step
''' description into webVar.g_sError before risky steps and clears it afterwards, so an exception
''' leaves the failing step named.
''' </summary>
Module webAPIFunctions
    ''' <summary>
    ''' Returns 0 for an empty list or when every entry still has room. Example: an entry with code
    ''' "X", 5 activated and 5 allowed returns 1 and stops the scan.
    ''' </summary>
    Function ReturnCustomer_lic_API(list As CustomerLicListModel) As Int16
        Dim nCtr As Integer
        Dim nCustCount As Integer
        Dim sNo_allowed As String = String.Empty
        Dim sNo_activated As String = String.Empty
        Dim iNoAllowed As Integer
        Dim iNoActivated As Integer
        Dim sActCode As String = String.Empty
        Dim iReturn As Int16 = 0
        Try

            nCustCount = list.getCustomerLic_gjsonResult.Count()
            If nCustCount > 0 Then
                For nCtr = 0 To nCustCount - 1
                    sActCode = list.getCustomerLic_gjsonResult(nCtr).activation_code.ToString()
                    iNoActivated = list.getCustomerLic_gjsonResult(nCtr).no_activated
                    sNo_activated = iNoActivated.ToString
                    iNoAllowed = list.getCustomerLic_gjsonResult(nCtr).no_allowed
                    sNo_allowed = iNoAllowed.ToString
                    Try
                        ' g_nNo_allowed is overwritten on every pass, so after the loop it holds
                        ' the allowed count of the last entry examined. If F.GVal fails, the
                        ' previous value stays.
                        g_nNo_allowed = F.GVal(sNo_allowed)
                    Catch ex As Exception

                    End Try

                    ' Both conditions are required: an entry with 3 activated of 5 allowed, or
                    ' with an empty activation code, lets the loop continue.
                    If sActCode <> "" And iNoActivated >= iNoAllowed Then
                        iReturn = 1
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure, such as a missing list, is reported the same way as a full license.
            iReturn = 1
        End Try
        Return iReturn

    End Function
    ''' <summary>
    ''' Returns True unless something throws. The reply text is read but never examined, so any
    ''' response that GetResponse accepts counts as success.
    ''' </summary>
    Public Function POST_CustomerLic(sOrderID As String, sCustomers_name As String, sActivation_code As String, sRecommendation As String, sCompanyName As String, sRegisteredName As String, sCompanyAddress As String, sEmailAddress As String, nNo_allowed As Integer) As Boolean
        Dim bState As Boolean = True
        Try
            Dim sHost As String = g_sHostURL
            Dim sReturnMsg As String = String.Empty
            Dim postData As String
            Dim httpWReq As System.Net.HttpWebRequest
            Dim newQuery As New getCustomerLic_gjsonResultModel1

            newQuery.orders_id = sOrderID
            newQuery.customers_name = sCustomers_name
            newQuery.activation_code = sActivation_code
            ' Every new record is sent with exactly one activation.
            newQuery.no_activated = "1"
            newQuery.no_allowed = nNo_allowed.ToString
            newQuery.Recommendation = sRecommendation
            newQuery.CompanyName = sCompanyName
            newQuery.RegisteredName = sRegisteredName
            newQuery.CompanyAddress = sCompanyAddress
            newQuery.EmailAddress = sEmailAddress
            ' The timestamp is day-month-year-hour-minute-second, separated by dashes, on a
            ' 24-hour clock.
            newQuery.activation_date = Now.ToString("dd-MM-yyyy-HH-mm-ss")
            postData = Newtonsoft.Json.JsonConvert.SerializeObject(newQuery)


            ' The host string is joined directly to the endpoint name, so g_sHostURL must already
            ' end with its own separator.
            httpWReq = System.Net.WebRequest.Create(New System.Uri(sHost & "addCustomerLic_gjson"))
            httpWReq.Accept = "application/json"

            httpWReq.ContentType = "application/json"
            httpWReq.Method = "POST"

            Dim data() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

            Using stream As System.IO.Stream = httpWReq.GetRequestStream()
                stream.Write(data, 0, data.Length)
                stream.Close()
            End Using

            ' GetResponse throws a WebException on an error HTTP status, which the Catch turns
            ' into False.
            Using response As System.Net.HttpWebResponse = httpWReq.GetResponse()
                Using streams As IO.Stream = response.GetResponseStream()
                    sReturnMsg = New IO.StreamReader(streams).ReadToEnd()
                End Using

            End Using


        Catch ex As Exception
            bState = False
        End Try
        Return bState

    End Function

End Module
#Region "Without JSON"
''' <summary>
''' Posts form data once per Connect call and keeps the reply text. If g_sProxy is empty, it falls
''' back to the system default proxy.
''' </summary>
Public Class WebBridge
    Private _acc As String

    Public Property Account() As String
        Get
            Return _acc
        End Get
        Set(ByVal value As String)
            _acc = value
        End Set
    End Property

    Private _url As String

    Public Property URL() As String
        Get
            Return _url
        End Get
        Set(ByVal value As String)
            _url = value
        End Set
    End Property

    Private _pdata As Object

    Public Property PostData() As Object
        Get
            ' The body is built on every read: Account "A1" and stored data "x=2" give
            ' "acc=A1&x=2". Nothing is URL-encoded here, so callers must pass already-encoded
            ' pairs.
            Return "acc=" & Account & "&" & _pdata
        End Get
        Set(ByVal value As Object)
            _pdata = value
        End Set
    End Property
    Private _rsp As String


    ''' <summary>
    ''' Stays Nothing until a Connect call completes.
    ''' </summary>
    Public ReadOnly Property XMLResponse() As String
        Get
            Return _rsp
        End Get
    End Property
    Public Sub Connect()
        Dim httpWReq As System.Net.HttpWebRequest
        Dim sErr = String.Empty
        ' Turning off Expect100Continue makes the body go out without waiting for a 100-Continue
        ' reply. This is a process-wide setting, so it affects every later request too.
        System.Net.ServicePointManager.Expect100Continue = False

        webVar.g_sError = "Error encountered accessing the php file."
        Try
            ' The cast requires an HTTP or HTTPS URL. A failure is shown in a box and rethrown,
            ' with g_sError still set.
            httpWReq = CType(System.Net.WebRequest.Create(URL), System.Net.HttpWebRequest)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Information, "Debug")
            Throw
        End Try
        Dim pxy As System.Net.WebProxy = Nothing
        Dim uri As Uri = Nothing
        webVar.g_sError = ""

        If webVar.g_sProxy <> "" Then
            webVar.g_sError = "Error encountered while applying proxy."
            ' CInt throws when g_sPort is not numeric, leaving the proxy message in g_sError.
            pxy = New System.Net.WebProxy(webVar.g_sProxy, CInt(webVar.g_sPort))
            webVar.g_sError = ""
            pxy.BypassProxyOnLocal = True
            If webVar.g_sUsername <> "" Then
                webVar.g_sError = "Error encountered using username or password."
                pxy.Credentials = New System.Net.NetworkCredential(webVar.g_sUsername, webVar.g_sPassword)
                webVar.g_sError = ""
            End If
        Else
            webVar.g_sError = "Error encountered while applying proxy."
            pxy = System.Net.WebProxy.GetDefaultProxy()
            webVar.g_sError = ""
            pxy.BypassProxyOnLocal = True
        End If
        webVar.g_sError = "Error encountered while applying proxy."
        With httpWReq
            .Method = "POST"
            .ContentType = "application/x-www-form-urlencoded"
            .Proxy = pxy
        End With


        webVar.g_sError = ""

        System.Net.ServicePointManager.Expect100Continue = False
        webVar.g_sError = "Error encountered while connecting to php page. Error could be php url, proxy, port, username or password."
        ' PostData is converted from Object to String for SendData. SendData must run before
        ' GetXMLResponse, because the request stream has to be written and closed before the
        ' response is requested.
        Me.SendData(httpWReq, PostData)
        webVar.g_sError = ""
        webVar.g_sError = "Error getting the XML response from the webshop."
        Me._rsp = Me.GetXMLResponse(httpWReq)
        webVar.g_sError = ""

    End Sub

    Private Sub SendData(ByRef req As System.Net.WebRequest, ByVal data As String)
        ' ASCII encoding sends any non-ASCII character in the body as "?".
        Dim sendData() As Byte = System.Text.Encoding.ASCII.GetBytes(data)
        ' ContentLength is set before GetRequestStream because the header cannot be changed once
        ' the stream is open.
        req.ContentLength = sendData.Length
        System.Net.ServicePointManager.Expect100Continue = False
        Dim dataStream As IO.Stream
        dataStream = req.GetRequestStream()
        dataStream.Write(sendData, 0, sendData.Length)
        dataStream.Close()
    End Sub

    Private Function GetXMLResponse(ByRef req As System.Net.WebRequest) As String
        Dim resp As System.Net.WebResponse
        Dim receiveStream As IO.Stream
        Dim reader As IO.StreamReader

        ' Both Using blocks dispose the response and reader even though Return exits from inside
        ' them.
        resp = req.GetResponse()
        Using resp
            receiveStream = resp.GetResponseStream()
            reader = New IO.StreamReader(receiveStream)
            Using reader
                Return reader.ReadToEnd()
            End Using
        End Using

    End Function
End Class
''' <summary>
''' Works like WebBridge with these differences: Create failures propagate without a message box, no
''' default proxy is applied, and a non-trivial reply is shown to the user.
''' </summary>
Public Class WebBridge1
    Private _acc As String

    Public Property Account() As String
        Get
            Return _acc
        End Get
        Set(ByVal value As String)
            _acc = value
        End Set
    End Property

    Private _url As String

    Public Property URL() As String
        Get
            Return _url
        End Get
        Set(ByVal value As String)
            _url = value
        End Set
    End Property

    Private _pdata As Object

    Public Property PostData() As Object
        Get
            Return "acc=" & Account & "&" & _pdata
        End Get
        Set(ByVal value As Object)
            _pdata = value
        End Set
    End Property
    Private _rsp As String


    Public ReadOnly Property XMLResponse() As String
        Get
            Return _rsp
        End Get
    End Property
    Public Sub Connect()
        Dim httpWReq As System.Net.WebRequest
        Dim sErr = String.Empty
        System.Net.ServicePointManager.Expect100Continue = False

        webVar.g_sError = "Error encountered accessing the php file."
        httpWReq = System.Net.WebRequest.Create(URL)
        Dim pxy As System.Net.WebProxy = Nothing
        Dim uri As Uri = Nothing
        webVar.g_sError = ""

        If webVar.g_sProxy <> "" Then
            webVar.g_sError = "Error encountered while applying proxy."
            pxy = New System.Net.WebProxy(webVar.g_sProxy, CInt(webVar.g_sPort))
            webVar.g_sError = ""
            pxy.BypassProxyOnLocal = True
            If webVar.g_sUsername <> "" Then
                webVar.g_sError = "Error encountered using username or password."
                pxy.Credentials = New System.Net.NetworkCredential(webVar.g_sUsername, webVar.g_sPassword)
                webVar.g_sError = ""
            End If
        Else
        End If
        webVar.g_sError = "Error encountered while applying proxy."
        With httpWReq
            .Method = "POST"
            .ContentType = "application/x-www-form-urlencoded"
            ' When no proxy is configured, pxy is Nothing, and the request connects directly
            ' without a proxy.
            .Proxy = pxy
        End With


        webVar.g_sError = ""

        System.Net.ServicePointManager.Expect100Continue = False
        webVar.g_sError = "Error encountered while connecting to php page. Error could be php url, proxy, port, username or password."

        SendData(httpWReq, PostData)
        webVar.g_sError = ""
        webVar.g_sError = "Error getting the XML response from the webshop."
        _rsp = GetXMLResponse(httpWReq)

        ' Any reply longer than one character is shown in an "Error" box, so only an empty or
        ' one-character reply passes silently.
        If F.Length(_rsp) > 1 Then
            MsgBox(_rsp.ToString, MsgBoxStyle.Information, "Error")

        End If

        webVar.g_sError = ""

    End Sub

    Private Sub SendData(ByRef req As System.Net.WebRequest, ByVal data As String)

        Dim sendData() As Byte = System.Text.Encoding.ASCII.GetBytes(data)
        req.ContentLength = sendData.Length
        System.Net.ServicePointManager.Expect100Continue = False
        Dim dataStream As IO.Stream
        dataStream = req.GetRequestStream()
        dataStream.Write(sendData, 0, sendData.Length)
        dataStream.Close()
    End Sub
    ''' <summary>
    ''' Reads the whole reply as text; GetResponse throws on an error HTTP status, leaving g_sError
    ''' set to the response message.
    ''' </summary>
    Private Function GetXMLResponse(ByRef req As System.Net.WebRequest) As String
        Dim resp As System.Net.WebResponse
        Dim receiveStream As IO.Stream
        Dim reader As IO.StreamReader

        resp = req.GetResponse()
        Using resp
            receiveStream = resp.GetResponseStream()
            reader = New IO.StreamReader(receiveStream)
            Using reader
                Return reader.ReadToEnd()
            End Using
        End Using

    End Function


End Class
#End Region
