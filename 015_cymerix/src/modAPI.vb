' Talks to the MailChimp 3.0 REST API: it adds or updates list members, creates or edits campaigns
' and lists, deletes members, and builds a plain-text report of lists, interest categories and
' interests. Callers set API, dataCenter and password before any call, because URLs and requests
' are built from them at call time. Write calls compose a JSON body with createJSON,
' createJSONCampaign or createJSONLists and send it through urlPOST. Reads go through urlGET.
' Replies are not parsed as JSON: success is a substring test, and the report walks the reply text
' with HTMLGetSection, which cuts the string it is given as it reads.
Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography

Public Class modAPI
    ''' <summary>
    ''' Sent with each request built here: in the apikey query parameter of GETs, inside every JSON
    ''' body, and after a scheme word in the Authorization header of writes and deletes.
    ''' </summary>
    Public API As String = ""
    ''' <summary>
    ''' Becomes the first label of the API host name in every URL built here.
    ''' </summary>
    Public dataCenter As String = ""
    ''' <summary>
    ''' Passed to each urlGET call here as the Basic auth password, with the fixed user name
    ''' "username"; when it is empty, no Basic header is added. Write requests do not use it.
    ''' </summary>
    Public password As String = ""

    ''' <summary>
    ''' Looks the member up first, then either PUTs an update to the member's hash address or POSTs
    ''' a new member to the list. It returns True only when the reply contains ,"email_address":. An
    ''' existing member gets fieldListOnUpdate and no status; a new one gets fieldListOnAdd and
    ''' status subscribed.
    ''' </summary>
    Public Function addSubscriber(ByVal ListID As String, ByVal email As String, ByVal fieldListOnAdd As String, ByVal fieldListOnUpdate As String, ByVal groupList As String) As Boolean
        Dim response As String = ""
        Dim urlAdd As String = ""
        Dim postJSON As String = ""
        Dim res As String = ""


        ' Any failed lookup, including a network error, reads as not existing, so the code then
        ' tries a POST.
        Dim exists As Boolean = doesMemberAlreayExist(ListID, email, response)
        If exists = True Then
            Dim id As String = GetMD5Hash(email)
            urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/members/" & id
            postJSON = CStr(createJSON(email, fieldListOnAdd, fieldListOnUpdate, groupList, False))
            res = urlPOST(urlAdd, postJSON, "", 20, "PUT", "content-type: application/json", "Authorization", "apikey " & API)
        Else
            urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/members"
            postJSON = CStr(createJSON(email, fieldListOnAdd, fieldListOnUpdate, groupList, True))
            res = urlPOST(urlAdd, postJSON, "", 20, "POST", "content-type: application/json", "Authorization", "apikey " & API)
        End If

        ' CompareMethod.Text makes the match case-insensitive. An error reply or an exception
        ' message from urlPOST lacks the key, so it yields False.
        If InStr(res, ",""email_address"":", CompareMethod.Text) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' POSTs a new campaign when AddNew is True, otherwise PATCHes campaigns/campaignID. It returns
    ''' the raw reply text, or the exception message if the request failed.
    ''' </summary>
    Public Function addCampaign(ByVal campaignSettings As String, ByVal campaignID As String, ByVal listID As String, ByVal AddNew As Boolean) As String
        Dim response As String = ""
        Dim urlAdd As String = ""
        Dim postJSON As String = ""
        Dim res As String = ""

        If AddNew Then
            urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/campaigns"
        Else
            urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/campaigns/" & campaignID & ""
        End If
        ' The body is built the same way for create and update, because both branches of
        ' createJSONCampaign produce identical text.
        postJSON = CStr(createJSONCampaign(campaignSettings, listID, True))
        If AddNew Then
            res = urlPOST(urlAdd, postJSON, "", 20, "POST", "content-type: application/json", "Authorization", "apikey " & API)
        Else
            res = urlPOST(urlAdd, postJSON, "", 20, "PATCH", "content-type: application/json", "Authorization", "apikey " & API)
        End If
        Return res
    End Function
    ''' <summary>
    ''' POSTs a new list or, with AddNew False, PATCHes lists/ListID with the same body. It returns
    ''' the raw reply or an exception message.
    ''' </summary>
    Public Function addNewLists(ByVal NameSettings As String, ByVal campaignSettings As String, ByVal ContactsSettings As String, ByVal PermissionSettings As String, ByVal ListID As String, ByVal AddNew As Boolean) As String
        Dim response As String = ""
        Dim urlAdd As String = ""
        Dim postJSON As String = ""
        Dim res As String = ""

        urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists"
        ' True is passed in both cases because createJSONLists composes the body only in its
        ' AddNew branch.
        postJSON = CStr(createJSONLists(NameSettings, campaignSettings, ContactsSettings, PermissionSettings, True))
        If AddNew Then
            res = urlPOST(urlAdd, postJSON, "", 20, "POST", "content-type: application/json", "Authorization", "apikey " & API)
        Else
            res = urlPOST(urlAdd & "/" & ListID, postJSON, "", 20, "PATCH", "content-type: application/json", "Authorization", "apikey " & API)
        End If
        Return res
    End Function

    ''' <summary>
    ''' Sends a DELETE with an empty body. MembersIDSettings goes into the URL as given with no
    ''' hashing, so the caller must supply the member's hash or ID. Returns the reply or the
    ''' exception message.
    ''' </summary>
    Public Function DeleteMembers(ByVal ListIDSettings As String, ByVal MembersIDSettings As String) As String
        Dim response As String = ""
        Dim urlAdd As String = ""
        Dim postJSON As String = ""
        Dim res As String = ""
        urlAdd = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" + ListIDSettings + "/members/" + MembersIDSettings + " "
        res = urlDELETE(urlAdd, "", "", 20, "DELETE", "content-type: application/json", "Authorization", "anyuser " & API)

        Return res
    End Function

    ''' <summary>
    ''' Follows the same request sequence as urlPOST, with DELETE as the default method. It still
    ''' opens the request stream and writes the body, which is zero bytes when JSONpost is empty.
    ''' </summary>
    Private Function urlDELETE(ByVal postUrl As String, ByVal JSONpost As String, Optional ByVal BasaicAuthPassword As String = "", Optional ByVal ReadTimeOut As Long = 20, Optional ByVal MethodRequest As String = "DELETE", Optional ByVal ContentType As String = "content-type: application/json", Optional ByVal AddHeader1 As String = "", Optional ByVal AddHeaderData1 As String = "", Optional ByVal AddHeader2 As String = "", Optional ByVal AddHeaderData2 As String = "", Optional ByVal AddHeader3 As String = "", Optional ByVal AddHeaderData3 As String = "") As String

        Dim _encoding As UTF8Encoding = New UTF8Encoding()
        Dim httpWReq As WebRequest = Nothing
        Dim URI As New Uri(postUrl)
        Dim poststream As Byte() = Nothing
        Dim newStream As Stream = Nothing
        Dim objStreamWriter As StreamWriter
        Dim httpWResp As HttpWebResponse = Nothing
        Dim d As StreamReader = Nothing
        Dim postReturnString As String = "Error"
        Try
            httpWReq = DirectCast(WebRequest.Create(URI), HttpWebRequest)
            ' ReadTimeOut is in seconds and becomes milliseconds here: the default 20 gives 20000.
            DirectCast(httpWReq, HttpWebRequest).ReadWriteTimeout = ReadTimeOut * 1000
            DirectCast(httpWReq, HttpWebRequest).KeepAlive = False
            httpWReq.Method = MethodRequest
            If BasaicAuthPassword <> "" Then
                SetBasicAuthHeader(httpWReq, "username", BasaicAuthPassword)
            End If
            If AddHeader1 <> "" Then
                httpWReq.Headers.Add(AddHeader1, AddHeaderData1)
            End If
            If AddHeader2 <> "" Then
                httpWReq.Headers.Add(AddHeader2, AddHeaderData2)
            End If
            If AddHeader3 <> "" Then
                httpWReq.Headers.Add(AddHeader3, AddHeaderData3)
            End If
            httpWReq.ContentType = ContentType
            poststream = _encoding.GetBytes(JSONpost)
            httpWReq.ContentLength = poststream.Length
            newStream = httpWReq.GetRequestStream()
            newStream.Write(poststream, 0, poststream.Length)
            newStream.Close()
            httpWResp = DirectCast(httpWReq.GetResponse(), HttpWebResponse)
            ' Unlike urlPOST, this decodes the reply as ASCII.
            d = New StreamReader(httpWResp.GetResponseStream(), System.Text.Encoding.ASCII)
            postReturnString = d.ReadToEnd()
            d.Close()
        Catch ex As Exception
            postReturnString = ex.Message
        End Try
        urlDELETE = postReturnString
    End Function

    'JSON string to be sent to MailChimp for adding or updating
    Public Function createJSON(ByVal email As String, ByVal fieldListOnAdd As String, ByVal fieldListOnUpdate As String, ByVal groupList As String, ByVal AddNew As Boolean)
        ' Builds the member body in single quotes and turns them into double quotes at the end.
        ' Field lists are comma-separated name,value pairs. For example, fields
        ' "FNAME,Ann,LNAME,Lee" with groups "g1" give merge_fields {"FNAME":"Ann","LNAME":"Lee"}
        ' followed by ,"interests":{"g1":true}.
        Dim str As String
        Dim fieldlist As String = ""
        If AddNew Then
            str = "{'apikey':'" & API & "', 'email_address':'" & email & "', 'status':'subscribed', 'merge_fields' : {"
            fieldlist = fieldListOnAdd
        Else
            str = "{'apikey':'" & API & "', 'email_address':'" & email & "', 'merge_fields' : {"
            fieldlist = fieldListOnUpdate
        End If
        Dim strSplit As String
        ' Empty pieces are kept, so an empty value keeps its slot and names and values stay
        ' paired. An odd count leaves the last name followed by a bare colon.
        Dim arrSplit As String() = If(fieldlist = "", New String() {}, fieldlist.Split(New String() {","}, StringSplitOptions.None))
        ' flagFirstRun alternates between writing a name with its trailing colon and writing its
        ' value. flagFirstItem puts a comma before every name after the first. flagFerstRunGroup
        ' opens the interests object on the first group.
        Dim flagFirstRun As Boolean = True
        Dim flagFerstRunGroup As Boolean = True
        Dim flagFirstItem As Boolean = False
        For Each strSplit In arrSplit
            If flagFirstRun Then
                If Not flagFirstItem Then
                    str = str & "'" & strSplit.Replace("'", "\u0027") & "':"
                    flagFirstItem = True
                Else
                    str = str & ",'" & strSplit.Replace("'", "\u0027") & "':"
                End If
            Else
                str = str & "'" & strSplit.Replace("'", "\u0027") & "'"
            End If
            flagFirstRun = Not (flagFirstRun)
        Next
        str = str & "}"
        ' RemoveEmptyEntries drops blank IDs, so "g1,,g2" gives two groups. An empty groupList
        ' writes no interests key, and the closing brace below is added only when that object was
        ' opened.
        arrSplit = groupList.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
        For Each strSplit In arrSplit
            If flagFerstRunGroup Then
                str = str & ",'interests':{'" & strSplit & "':true"
                flagFerstRunGroup = False
            Else
                str = str & ",'" & strSplit & "':true"
            End If
        Next
        If flagFerstRunGroup = False Then
            str = str & "}"
        End If
        ' Single quotes are written throughout and all become double quotes here, including any
        ' inside the email or group IDs; apostrophes in names and values were already written as
        ' \u0027. The added brace closes the outer object.
        str = str.Replace("'", Chr(34)) & "}"
        Return str
    End Function

    'JSON string to be sent to MailChimp Campaign for adding or updating
    Public Function createJSONCampaign(ByVal campaignSettings As String, ByVal listID As String, ByVal AddNew As Boolean)
        ' Inserts campaignSettings as-is as the inner text of the settings object, with type
        ' regular and listID as the recipient list. Every single quote becomes a double quote, so
        ' campaignSettings may be written in single quotes, and any apostrophe in it also turns
        ' into a double quote. For example, 'subject_line':'Hi' becomes
        ' "settings":{"subject_line":"Hi"}.
        Dim str As String
        Dim fieldlist As String = ""
        If AddNew Then
            str = "{'apikey':'" & API & "', 'settings':{" & campaignSettings & "}, 'type':'regular', 'recipients' : {'list_id':'" & listID & "'}}"
        Else
            str = "{'apikey':'" & API & "', 'settings':{" & campaignSettings & "}, 'type':'regular', 'recipients' : {'list_id':'" & listID & "'}}"
        End If

        str = str.Replace("'", Chr(34))
        Return str
    End Function

    ''' <summary>
    ''' Writes NameSettings and PermissionSettings as string values, ContactsSettings and
    ''' campaignSettings as the inner text of the contact and campaign_defaults objects, and
    ''' email_type_option as true. The same single-to-double quote swap applies to all inserted
    ''' text. Only the AddNew branch assigns str.
    ''' </summary>
    Public Function createJSONLists(ByVal NameSettings As String, ByVal campaignSettings As String, ByVal ContactsSettings As String, ByVal PermissionSettings As String, ByVal AddNew As Boolean)
        Dim str As String
        Dim fieldlist As String = ""
        If AddNew Then
            str = "{'apikey':'" & API & "', 'name':'" & NameSettings & "', 'contact':{" & ContactsSettings & "}, 'permission_reminder':'" & PermissionSettings & "', 'campaign_defaults' : {" & campaignSettings & "}, 'email_type_option':true }"
        End If

        str = str.Replace("'", Chr(34))
        Return str
    End Function

    ''' <summary>
    ''' GETs the member at its hash address and returns True when the reply contains
    ''' ,"email_address":. An error status such as 404 makes GetResponse throw, so urlGET returns
    ''' the exception message and this returns False.
    ''' </summary>
    Private Function doesMemberAlreayExist(ByVal ListID As String, ByVal email As String, ByVal response As String) As Boolean
        ' The member address is the MD5 of the lowercased email, so any capitalisation finds the
        ' same member.
        Dim id As String = GetMD5Hash(email)
        Dim url As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/members/" & id & "?apikey=" & API
        Dim res As String = urlGET(url, 20, password)

        If InStr(res, ",""email_address"":", CompareMethod.Text) > 0 Then
            response = res
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Applies the same test to a campaign, returning True when the GET reply contains
    ''' ,"recipients":.
    ''' </summary>
    Private Function doesCampaignAlreayExist(ByVal CampaignID As String, ByVal response As String) As Boolean
        Dim url As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/campaigns/" & CampaignID & "/?apikey=" & API
        Dim res As String = urlGET(url, 20, password)

        If InStr(res, ",""recipients"":", CompareMethod.Text) > 0 Then
            response = res
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the raw GET reply for the member at the email's hash address, or the exception
    ''' message, with no existence test applied.
    ''' </summary>
    Public Function getMemberIfAlreayExists(ByVal ListID As String, ByVal email As String, ByVal response As String) As String
        Dim id As String = GetMD5Hash(email)
        Dim url As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/members/" & id & "?apikey=" & API
        Dim res As String = urlGET(url, 20, password)

        Return res

    End Function
    ''' <summary>
    ''' Builds an indented text report: one List ID line per list, Group ID lines indented four
    ''' spaces under it, and Group Value ID lines indented eight. Each HTMLGetSection call with -1
    ''' cuts res past what it read, so the loop advances without an index. It ends when no further
    ''' {"id is found.
    ''' </summary>
    Public Function getListIDandGroupsAndWriteToFile() As String
        Dim url As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/?apikey=" & API
        Dim res As String = urlGET(url, 20, password)
        Dim strList As String = ""

        ' Takes the text between {"id and the next {"company. The code expects it to start with
        ' the ID's colon and value, followed by the name pair.
        Dim strReader As String = HTMLGetSection("{""id", res, "{""company", "", -1)
        While strReader <> ""
            Dim ListID As String = ""
            Dim ListName As String = ""
            Dim Member_Count As String = ""
            ' Example: the text ":"abc1","name":"News" splits so that piece 0 becomes abc1 once
            ' quotes and colons are removed, and piece 1 becomes News once quotes and name: are
            ' removed.
            Dim strReaderList As String() = strReader.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            ListID = strReaderList(0).Replace(Chr(34), "")
            ListID = ListID.Replace(":", "")
            ListName = strReaderList(1).Replace(Chr(34), "")
            ListName = ListName.Replace("name:", "")
            ' This read also cuts res up to unsubscribe_count, so it must come after the ID read
            ' and before the next one. Example: ":12, becomes 12 once quotes, colons and commas
            ' are stripped.
            Member_Count = HTMLGetSection("{""member_count", res, "unsubscribe_count", "", -1)
            Member_Count = Member_Count.Replace(Chr(34), "")
            Member_Count = Member_Count.Replace(":", "")
            Member_Count = Member_Count.Replace(",", "")
            strList = strList & "List ID:" & ListID & " - '" & ListName & "' - members " & Member_Count + vbCrLf
            ' Each list adds one GET here plus one per interest category in getGroupValueIDs.
            strList = strList + getGroupIDs(ListID)
            strReader = HTMLGetSection("{""id", res, "{""company", "", -1)
        End While


        Return strList
    End Function
    ''' <summary>
    ''' Lists the interest categories of one list: each category's ID and title on an indented line,
    ''' followed by its interests from getGroupValueIDs.
    ''' </summary>
    Private Function getGroupIDs(ByVal ListID As String) As String
        Dim groupids As String = ""
        Dim urlSelect As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/interest-categories?apikey=" & API
        Dim strReader As String = ""
        Dim res As String = urlGET(urlSelect, 20, password)
        ' Each read cuts res past the next _links, so each pass takes one record's text starting
        ' after list_id.
        Dim strReader_id As String = HTMLGetSection("list_id", res, "_links", "", -1)
        Dim GroupValues As String
        While strReader_id <> ""
            Dim groupID As String = ""
            Dim groupName As String = ""
            ' This read cuts strReader_id too, which does no harm because strReader_id is refilled
            ' from res on the next pass. A record without id": is skipped.
            strReader = HTMLGetSection("id"":", strReader_id, "checkboxes", "", -1)
            If strReader <> "" Then

                Dim strReaderList As String() = strReader.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                ' The category ID comes from the second comma piece with quotes and id: removed,
                ' and the title from the third piece with title: removed.
                groupID = strReaderList(1).Replace(Chr(34), "")
                groupID = groupID.Replace("id:", "")
                groupName = strReaderList(2).Replace(Chr(34), "")
                groupName = groupName.Replace("title:", "")
                groupids = groupids & "    Group ID:" & groupID & " - '" & groupName & "'" + vbCrLf
                groupids = groupids + getGroupValueIDs(ListID, groupID)
            End If

            strReader_id = HTMLGetSection("list_id", res, "_links", "", -1)
        End While
        Return groupids
    End Function
    ''' <summary>
    ''' Lists the interests of one category with their IDs, names and subscriber counts. It walks
    ''' res record by record in the same way as getGroupIDs.
    ''' </summary>
    Private Function getGroupValueIDs(ByVal ListID As String, ByVal GroupID As String) As String

        Dim GrupValueIDs As String = ""
        Dim urlSelect As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/interest-categories/" & GroupID & "/interests?apikey=" & API
        Dim stringSub As String

        Dim strReader As String = ""
        Dim res As String = urlGET(urlSelect, 20, password)
        Dim strReader_id As String = HTMLGetSection("list_id", res, "_links", "", -1)
        While strReader_id <> ""
            Dim groupValueID As String = ""
            Dim groupValueName As String = ""
            strReader = HTMLGetSection("id"":", strReader_id, "checkboxes", "", -1)
            If strReader <> "" Then

                Dim strReaderList As String() = strReader.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                ' Here the ID is the first piece with quotes and colons removed, and the name is
                ' the second piece with name: removed.
                groupValueID = strReaderList(0).Replace(Chr(34), "")
                groupValueID = groupValueID.Replace(":", "")
                groupValueName = strReaderList(1).Replace(Chr(34), "")
                groupValueName = groupValueName.Replace("name:", "")
                ' Passing 0 means this read does not cut strReader_id further, so it searches only
                ' what the id": read above left of it. Example: ":3, becomes 3.
                stringSub = HTMLGetSection("subscriber_count", strReader_id, "display_order", "", 0)
                stringSub = stringSub.Replace(Chr(34), "")
                stringSub = stringSub.Replace(":", "")
                stringSub = stringSub.Replace(",", "")
                ' Records whose name text contains total_items are left out of the report.
                If InStr(groupValueName, "total_items", CompareMethod.Text) = 0 Then
                    GrupValueIDs = GrupValueIDs & "        Group Value ID:" & groupValueID & " - '" & groupValueName & "' - members " + stringSub + vbCrLf
                End If
            End If

            strReader_id = HTMLGetSection("list_id", res, "_links", "", -1)
        End While
        Return GrupValueIDs
    End Function
    ''' <summary>
    ''' Returns the text after the first case-insensitive match of AttributeName, up to but not
    ''' including the next ToEndChr, or the whole rest if ToEndChr is absent. It returns
    ''' DefaultValue when html is empty or the attribute is missing. With ConsumeHTMLBefore nonzero,
    ''' the ByRef html is cut to the text after the end marker, so repeated calls step through
    ''' repeated records. Even with 0, the caller's string gains a leading space.
    ''' </summary>
    Private Function HTMLGetSection(ByVal AttributeName As String, ByRef html As String, Optional ByVal ToEndChr As String = """", Optional ByVal DefaultValue As String = "", Optional ByVal ConsumeHTMLBefore As Int32 = 0) As String
        'Function to get a attribute value from HTML.

        Dim RetValue As String = DefaultValue
        Dim frompos As Long, tillPos As Long

        If html = "" Then Return RetValue
        ' frompos lands on the attribute's last character. Without the space, a match at position
        ' 1 would make frompos equal Len(AttributeName) and be rejected below as not found.
        html = " " & html 'if attribute at pos 0!

        'Get start
        frompos = InStr(html, AttributeName, CompareMethod.Text) + Len(AttributeName) - 1
        ' InStr returns 0 when there is no match, which makes frompos Len - 1, so this test
        ' catches the not-found case.
        If frompos <= Len(AttributeName) Then Return RetValue

        'Get validated value
        RetValue = Right(html, Len(html) - (frompos))
        tillPos = InStr(RetValue, ToEndChr, CompareMethod.Text)
        If tillPos > 0 Then
            RetValue = Left(RetValue, tillPos - 1)
        End If

        If ConsumeHTMLBefore Then
            ' Continuing the example, Right(html, 9 - (4 + 2 + 1)) leaves "ef".
            html = Right(html, Len(html) - (frompos + (tillPos - 1) + Len(ToEndChr)))
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' Sends JSONpost with the given method (this class uses POST, PUT and PATCH) and returns the
    ''' reply body decoded as UTF-8, or the exception message. Each extra header is added only when
    ''' its name is non-empty. With KeepAlive off, the connection is not reused between requests.
    ''' </summary>
    Private Function urlPOST(ByVal postUrl As String, ByVal JSONpost As String, Optional ByVal BasaicAuthPassword As String = "", Optional ByVal ReadTimeOut As Long = 20, Optional ByVal MethodRequest As String = "POST", Optional ByVal ContentType As String = "content-type: application/json", Optional ByVal AddHeader1 As String = "", Optional ByVal AddHeaderData1 As String = "", Optional ByVal AddHeader2 As String = "", Optional ByVal AddHeaderData2 As String = "", Optional ByVal AddHeader3 As String = "", Optional ByVal AddHeaderData3 As String = "") As String

        Dim _encoding As UTF8Encoding = New UTF8Encoding()
        Dim httpWReq As WebRequest = Nothing
        Dim URI As New Uri(postUrl)
        Dim poststream As Byte() = Nothing
        Dim newStream As Stream = Nothing
        Dim objStreamWriter As StreamWriter
        Dim httpWResp As HttpWebResponse = Nothing
        Dim d As StreamReader = Nothing
        Dim postReturnString As String = "Error"
        Try
            httpWReq = DirectCast(WebRequest.Create(URI), HttpWebRequest)
            DirectCast(httpWReq, HttpWebRequest).ReadWriteTimeout = ReadTimeOut * 1000
            DirectCast(httpWReq, HttpWebRequest).KeepAlive = False
            httpWReq.Method = MethodRequest
            If BasaicAuthPassword <> "" Then
                SetBasicAuthHeader(httpWReq, "username", BasaicAuthPassword)
            End If
            If AddHeader1 <> "" Then
                httpWReq.Headers.Add(AddHeader1, AddHeaderData1)
            End If
            If AddHeader2 <> "" Then
                httpWReq.Headers.Add(AddHeader2, AddHeaderData2)
            End If
            If AddHeader3 <> "" Then
                httpWReq.Headers.Add(AddHeader3, AddHeaderData3)
            End If
            httpWReq.ContentType = ContentType
            poststream = _encoding.GetBytes(JSONpost)
            ' ContentLength is the UTF-8 byte count, not the character count, so non-ASCII text in
            ' the body is measured correctly.
            httpWReq.ContentLength = poststream.Length
            newStream = httpWReq.GetRequestStream()
            newStream.Write(poststream, 0, poststream.Length)
            newStream.Close()
            httpWResp = DirectCast(httpWReq.GetResponse(), HttpWebResponse)
            d = New StreamReader(httpWResp.GetResponseStream(), System.Text.Encoding.UTF8)
            postReturnString = d.ReadToEnd()
            d.Close()
        Catch ex As Exception
            postReturnString = ex.Message
        End Try
        urlPOST = postReturnString
    End Function

    ''' <summary>
    ''' GETs URL and returns the body or the exception message, adding Basic auth only when a
    ''' password is given. ReadTimeOut is in seconds and is converted to milliseconds.
    ''' </summary>
    Private Function urlGET(ByVal URL As String, Optional ByVal ReadTimeOut As Long = 20, Optional ByVal BasaicAuthPassword As String = "") As String
        'Example:
        'http://google.com

        Dim postReturnString As String = "Error"
        Try
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            If BasaicAuthPassword <> "" Then
                SetBasicAuthHeader(request, "username", BasaicAuthPassword)
            End If
            request.ReadWriteTimeout = ReadTimeOut * 1000
            request.AuthenticationLevel = System.Net.Security.AuthenticationLevel.MutualAuthRequired
            ' Error statuses such as 404 throw a WebException here, so callers see its message
            ' text instead of a body.
            Dim response As HttpWebResponse = request.GetResponse()

            Dim data As System.IO.Stream = response.GetResponseStream()

            Dim reader As New StreamReader(data)
            postReturnString = reader.ReadToEnd()
            reader.Close()
            response.Close()


        Catch ex As Exception
            postReturnString = ex.Message
        End Try
        urlGET = postReturnString
    End Function

    ''' <summary>
    ''' Sets Authorization to Basic followed by the Base64 of userName:userPassword, with the bytes
    ''' taken from Encoding.Default.
    ''' </summary>
    Private Sub SetBasicAuthHeader(ByVal request As WebRequest, ByVal userName As String, ByVal userPassword As String)
        Dim authInfo As String = userName & ":" & userPassword
        authInfo = Convert.ToBase64String(Encoding.Default.GetBytes(authInfo))
        request.Headers("Authorization") = Convert.ToString("Basic ") + authInfo
    End Sub
    ''' <summary>
    ''' Returns the MD5 of the lowercased, UTF-8 encoded input as hex text. X2 writes each byte as
    ''' two uppercase digits, so the 16 hash bytes give 32 characters.
    ''' </summary>
    Private Function GetMD5Hash(ByVal theInput As String) As String

        Using hasher As MD5 = MD5.Create()

            Dim dbytes As Byte() = hasher.ComputeHash(Encoding.UTF8.GetBytes(theInput.ToLowerInvariant()))

            Dim sBuilder As New StringBuilder()

            For n As Integer = 0 To dbytes.Length - 1
                sBuilder.Append(dbytes(n).ToString("X2"))
            Next n

            Return sBuilder.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Public variant of urlGET with the same flow, except that ReadTimeOut goes to
    ''' ReadWriteTimeout unconverted, so the default 20 means 20 milliseconds.
    ''' </summary>
    Public Function urlGET_j(ByVal URL As String, Optional ByVal ReadTimeOut As Long = 20, Optional ByVal BasaicAuthPassword As String = "") As String

        Dim postReturnString As String = "Error"
        Try
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
            If BasaicAuthPassword <> "" Then
                SetBasicAuthHeader(request, "username", BasaicAuthPassword)
            End If
            request.ReadWriteTimeout = ReadTimeOut
            request.AuthenticationLevel = System.Net.Security.AuthenticationLevel.MutualAuthRequired
            Dim response As HttpWebResponse = request.GetResponse()

            Dim data As System.IO.Stream = response.GetResponseStream()

            Dim reader As New StreamReader(data)
            postReturnString = reader.ReadToEnd()


        Catch ex As Exception
            postReturnString = ex.Message
        End Try
        urlGET_j = postReturnString
    End Function

    ''' <summary>
    ''' Public duplicate of HTMLGetSection, with the same logic, ByRef cutting and leading-space
    ''' behaviour.
    ''' </summary>
    Public Function HTMLGetSection_j(ByVal AttributeName As String, ByRef html As String, Optional ByVal ToEndChr As String = """", Optional ByVal DefaultValue As String = "", Optional ByVal ConsumeHTMLBefore As Int32 = 0) As String
        'Function to get a attribute value from HTML.

        Dim RetValue As String = DefaultValue
        Dim frompos As Long, tillPos As Long

        If html = "" Then Return RetValue
        html = " " & html 'if attribute at pos 0!

        'Get start
        frompos = InStr(html, AttributeName, CompareMethod.Text) + Len(AttributeName) - 1
        If frompos <= Len(AttributeName) Then Return RetValue

        'Get validated value
        RetValue = Right(html, Len(html) - (frompos))
        tillPos = InStr(RetValue, ToEndChr, CompareMethod.Text)
        If tillPos > 0 Then
            RetValue = Left(RetValue, tillPos - 1)
        End If

        If ConsumeHTMLBefore Then
            html = Right(html, Len(html) - (frompos + (tillPos - 1) + Len(ToEndChr)))
        End If
        Return RetValue
    End Function

    ''' <summary>
    ''' Public duplicate of getGroupIDs. It calls the private urlGET, HTMLGetSection and
    ''' getGroupValueIDs, not the _j variants.
    ''' </summary>
    Public Function getGroupIDs_j(ByVal ListID As String) As String
        Dim groupids As String = ""
        Dim urlSelect As String = "https://" & dataCenter & ".api.mailchimp.com/3.0/lists/" & ListID & "/interest-categories?apikey=" & API
        Dim strReader As String = ""
        Dim res As String = urlGET(urlSelect, 20, password)
        Dim strReader_id As String = HTMLGetSection("list_id", res, "_links", "", -1)
        While strReader_id <> ""
            Dim groupID As String = ""
            Dim groupName As String = ""
            strReader = HTMLGetSection("id"":", strReader_id, "checkboxes", "", -1)
            If strReader <> "" Then

                Dim strReaderList As String() = strReader.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                groupID = strReaderList(1).Replace(Chr(34), "")
                groupID = groupID.Replace("id:", "")
                groupName = strReaderList(2).Replace(Chr(34), "")
                groupName = groupName.Replace("title:", "")
                groupids = groupids & "    Group ID:" & groupID & " - '" & groupName & "'" + vbCrLf
                groupids = groupids + getGroupValueIDs(ListID, groupID)
            End If

            strReader_id = HTMLGetSection("list_id", res, "_links", "", -1)
        End While
        Return groupids
    End Function
End Class
