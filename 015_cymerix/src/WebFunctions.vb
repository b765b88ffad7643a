Imports System.Xml
Imports System.IO
Module WebFunctions

    ''' <summary>
    ''' Counts consecutive parse failures at the same offset in the XML repair loops of
    ''' CreateMessageList and CreateMessageListOrders. At 10 the loop gives up. It is module-level,
    ''' so its value carries over between calls and is shared by both functions.
    ''' </summary>
    Dim nCounter As Short
    ''' <summary>
    ''' Last failure offset seen by the repair loops. A new offset resets nCounter to zero, and the
    ''' same offset increments it. It is also kept between calls.
    ''' </summary>
    Dim lnum1 As Long


    Public Sub UpdateWebData(ByVal sWhat As String)

        Try
            modGLDeclares.webVar.g_sError = ""

            Dim sRowData As String() = Nothing
            Dim sWherePart As String = String.Empty
            Dim sWhere As String = String.Empty
            Dim sUpdate As String = String.Empty
            Dim sFields As String = String.Empty
            Dim sValues As String = String.Empty
            Dim bChangeCase As Boolean = False
            Dim sSql As String = String.Empty
            Dim sUpdateTable As String = String.Empty
            Dim bMemoField As Boolean = False
            Dim rsGLC As DataView
            Dim sMemo As String = String.Empty
            Dim sTable As String = String.Empty
            Dim nWhereCnt As Short = 0

            sTable = sWhat
            sRowData = Split(sTable, "/**/")
            sUpdateTable = Trim(sRowData(0).ToString)
            sTable = Trim(sRowData(1).ToString)
            ' The second split gives the target table name, the field count and, for updates only,
            ' the number of where columns; with the example these are "orders", "3" and "1".
            sRowData = Split(sUpdateTable, "*;*")
            sUpdate = Trim(sRowData(0).ToString)
            Dim m_nFields As Short = F.GVal(Trim(sRowData(1).ToString))
            ' Starts the POST body; the field list, rows and where parts are appended below as
            ' URL-encoded pairs.
            webVar.g_sSite = "vTN=" & sUpdate

            ' A third part switches to update mode: rows come from WebTempUpdate and where columns
            ' are read. Without it the rows come from WebTempInsert and no where part is sent.
            If sRowData.Length > 2 Then
                bChangeCase = True
                nWhereCnt = CType(Trim(sRowData(2).ToString), Short)
                sUpdate = "WebTempUpdate"
            Else
                nWhereCnt = 0
                sUpdate = "WebTempInsert"
            End If
            ' The ordering by Nr matters: the first row of the view is read as column names and
            ' every later row as values.
            sSql = "SELECT * FROM [" & sUpdate & "] ORDER by Nr"
            rsGLC = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' With no staged rows nothing is posted, and g_sError still becomes "success".
            If rsGLC.Count > 0 Then
                Dim drv As DataRowView
                For t As Integer = 0 To rsGLC.Count - 1
                    drv = rsGLC(t)
                    ' Columns Temp1 to TempN hold one entry each, and the last one also pulls in
                    ' any memo columns. Row 0 builds the comma-separated field list; later rows
                    ' build the value list.
                    For i As Integer = 1 To m_nFields
                        If t = 0 Then
                            If i = m_nFields Then
                                bMemoField = False
                                sMemo = ""
                                For j As Integer = 1 To 5
                                    ' Memo columns TempMemo1 to TempMemo5 that are non-blank are
                                    ' appended after the last Temp column. In this header branch
                                    ' an empty one is skipped and the later ones are still
                                    ' checked.
                                    If Trim(rsGLC(0).Item("TempMemo" & j).ToString) <> "" Then
                                        bMemoField = True
                                        If j = 1 Then
                                            sMemo = sMemo & drv.Item("TempMemo" & j).ToString
                                        Else
                                            sMemo = sMemo & "," & drv.Item("TempMemo" & j).ToString
                                        End If
                                    End If
                                Next
                                If bMemoField Then
                                    sFields = sFields & drv.Item("Temp" & i).ToString & "," & sMemo
                                Else
                                    sFields = sFields & drv.Item("Temp" & i).ToString
                                End If
                            Else
                                ' Field names are comma-joined, e.g. "id,name," which becomes
                                ' "id,name,notes" once the last column is added.
                                sFields = sFields & drv.Item("Temp" & i).ToString & ","
                            End If
                        Else
                            If i = m_nFields Then
                                bMemoField = False
                                sMemo = ""
                                For j As Integer = 1 To 5
                                    ' The test reads row 0 for every data row, so all rows carry
                                    ' the memo columns the header row named. Unlike the header
                                    ' loop, the first empty memo in row 0 ends the scan here.
                                    If Trim(rsGLC(0).Item("TempMemo" & j).ToString) <> "" Then
                                        bMemoField = True
                                        If j = 1 Then
                                            sMemo = sMemo & drv.Item("TempMemo" & j).ToString
                                        Else
                                            sMemo = sMemo & "*;*" & drv.Item("TempMemo" & j).ToString
                                        End If
                                    Else
                                        Exit For
                                    End If
                                Next
                                If bMemoField Then
                                    ' Values within a row are separated by "*;*" and each row ends
                                    ' with "*:*". Example: a row holding "5", "Ann", "x" gives
                                    ' "5*;*Ann*;*x*:*".
                                    sValues = sValues & drv.Item("Temp" & i).ToString & "*;*" & sMemo & "*:*"
                                Else
                                    sValues = sValues & drv.Item("Temp" & i).ToString & "*:*"
                                End If
                            Else
                                sValues = sValues & drv.Item("Temp" & i).ToString & "*;*"
                            End If
                        End If
                    Next
                    ' Where columns follow the same scheme: row 0 gives comma-joined names in
                    ' sWherePart, and later rows give values in sWhere, separated by "*;*" and
                    ' ended with "*:*".
                    If nWhereCnt <> 0 Then
                        For k As Integer = 1 To nWhereCnt
                            If t = 0 Then
                                If k = nWhereCnt Then
                                    sWherePart = sWherePart & drv.Item("TempWhere" & k).ToString
                                Else
                                    sWherePart = sWherePart & drv.Item("TempWhere" & k).ToString & ","
                                End If
                            Else
                                If k = nWhereCnt Then
                                    sWhere = sWhere & drv.Item("TempWhere" & k).ToString & "*:*"
                                Else
                                    sWhere = sWhere & drv.Item("TempWhere" & k).ToString & "*;*"
                                End If
                            End If
                        Next
                    End If
                    drv = Nothing
                Next
                ' The value list always ends with the three-character row terminator "*:*", so the
                ' length passed here is three less.
                sValues = F.Left(sValues, F.Length(sValues) - 3)
                ' Both lists are URL-encoded because they contain commas, the star separators and
                ' free text.
                webVar.g_sSite = webVar.g_sSite & "&vFN=" & Net.WebUtility.UrlEncode(sFields) & "&vRow=" & Net.WebUtility.UrlEncode(sValues)
                ' g_sURL is switched to the update or insert script by replacing whichever of the
                ' other .php names it currently holds.
                If bChangeCase = True Then
                    modGLDeclares.webVar.g_sURL = Replace(modGLDeclares.webVar.g_sURL, "mivelor_opentables.php", "mivelor_updatetables1.php")
                    modGLDeclares.webVar.g_sURL = Replace(modGLDeclares.webVar.g_sURL, "mivelor_inserttables1.php", "mivelor_updatetables1.php")
                    sWhere = F.Left(sWhere, F.Length(sWhere) - 3)
                    ' With a single where column sWherePart has no comma yet, so one is appended;
                    ' for example "id" becomes "id,".
                    If nWhereCnt = 1 Then sWherePart = sWherePart & ","
                    webVar.g_sSite = webVar.g_sSite & "&varWhere=" & Net.WebUtility.UrlEncode(sWherePart) & "&valWhere=" & Net.WebUtility.UrlEncode(sWhere)
                Else
                    modGLDeclares.webVar.g_sURL = Replace(modGLDeclares.webVar.g_sURL, "mivelor_opentables.php", "mivelor_inserttables1.php")
                    modGLDeclares.webVar.g_sURL = Replace(modGLDeclares.webVar.g_sURL, "mivelor_updatetables1.php", "mivelor_inserttables1.php")
                End If
                ' Turns off the HTTP "Expect: 100-continue" handshake process-wide, so the POST
                ' body is sent at once. Each request method below sets it again itself.
                Net.ServicePointManager.Expect100Continue = False
                ' Sends g_sSite to g_sURL. The reply is not examined here; a failed request only
                ' shows up as "error1" in g_sError.
                WebShowMessages1()
                If Trim(sTable) <> "" Then
                    modGLDeclares.webVar.g_sURL = Replace(modGLDeclares.webVar.g_sURL, "mivelor_inserttables1.php", "mivelor_opentables.php")
                    ' CInt throws on a non-numeric code, which ends in the Catch. Example: "13"
                    ' maps to "orders".
                    sUpdate = GetWebTableNames(CInt(sTable))
                    Dim strTable As String = sUpdate
                    ' Clears the local copy first so that the reload replaces its rows instead of
                    ' adding to them.
                    DeleteTable(sUpdate)
                    Net.ServicePointManager.Expect100Continue = False
                    ' Fetches the table with "view=<name>", and CreateMessageList inserts its rows
                    ' into Web<name>.
                    WebShowMessages(sUpdate)
                End If
            End If
            ' A value set by any earlier step is kept; only an untouched state becomes "success".
            If modGLDeclares.webVar.g_sError = "" Then modGLDeclares.webVar.g_sError = "success"

        Catch ex As Exception
            Dim msg As String = ex.ToString
            ' The exception text is cut to 250 characters before it is stored under "WebMes".
            If F.Length(msg) > 250 Then msg = F.Left(msg, 250)
            g_DataFunctionsDB.SaveCTF("WebMes", msg)
            g_DataFunctionsDB.SaveCTF("WebUpd", "")

            modGLDeclares.webVar.g_sError = "error"
        Finally
            ' The "WebUpd" setting is cleared on every exit path, including after the Catch, which
            ' clears it too.
            g_DataFunctionsDB.SaveCTF("WebUpd", "")
        End Try

    End Sub

    ''' <summary>
    ''' Requests one table by posting "view=" plus its name, then hands the XML reply to
    ''' CreateMessageList, which writes the rows into the local database or stores column lists. It
    ''' returns False and sets "error1" only when the request throws; failures inside
    ''' CreateMessageList are reported through g_sError instead.
    ''' </summary>
    Public Function WebShowMessages(ByVal View As String) As Boolean

        Try

            Dim XMLString As String
            ' Each call builds its own WebBridge, fills it from the account, URL and body held in
            ' webVar, and reads XMLResponse after Connect.
            Dim myOrder As New WebBridge()

            Net.ServicePointManager.Expect100Continue = False

            With myOrder

                .Account = modGLDeclares.webVar.g_sPass
                .URL = modGLDeclares.webVar.g_sURL
                .PostData = "view=" & View
                .Connect()

                XMLString = .XMLResponse

            End With
            myOrder = Nothing

            ' Runs with webVar.sTable, g_bTableOnly and m_bShow as they currently stand, so
            ' callers must set them before calling this method.
            CreateMessageList(XMLString)

            WebShowMessages = True

        Catch ex As Exception
            WebShowMessages = False
            modGLDeclares.webVar.g_sError = "error1"
        End Try

    End Function

    ''' <summary>
    ''' Posts g_sSite and checks the reply for one condition chosen by nWhat: 0 checks order status,
    ''' and 1 and 2 run the two license checks. CreateMessageListOrders repairs the reply first. Any
    ''' nWhat outside 0 to 2 returns 0, the Short default, and an exception returns 1.
    ''' </summary>
    Public Function WebShowMessagesOrders(ByVal View As String, ByVal sID As String, ByVal sName As String, ByVal nWhat As Short) As Short

        Try

            Dim XMLString As String
            Dim myOrder As New WebBridge()

            Net.ServicePointManager.Expect100Continue = False

            With myOrder

                .Account = modGLDeclares.webVar.g_sPass
                .URL = modGLDeclares.webVar.g_sURL
                ' Unlike WebShowMessages, the body is the prepared g_sSite string, not a view
                ' request.
                .PostData = modGLDeclares.webVar.g_sSite
                .Connect()

                XMLString = .XMLResponse

            End With
            myOrder = Nothing

            Select Case nWhat
                Case 0
                    XMLString = CreateMessageListOrders(XMLString)
                    WebShowMessagesOrders = ReturnOrders(XMLString, sID, sName)
                Case 1
                    XMLString = CreateMessageListOrders(XMLString)
                    WebShowMessagesOrders = ReturnCustomer_lic(XMLString, sID, sName)
                Case 2
                    XMLString = CreateMessageListOrders(XMLString)
                    WebShowMessagesOrders = ReturnCustomer_lic1(XMLString, sID, sName)

            End Select


        Catch ex As Exception
            WebShowMessagesOrders = 1
            modGLDeclares.webVar.g_sError = "error1"
        End Try
    End Function

    ''' <summary>
    ''' Sends the same request as WebShowMessages1 through WebBridge1 but reports failure as False.
    ''' The reply is read and not used further.
    ''' </summary>
    Public Function WebShowMessagesOrders() As Boolean
        WebShowMessagesOrders = True

        Try

            Dim XMLString As String
            Dim myOrder As New WebBridge1()

            Net.ServicePointManager.Expect100Continue = False

            With myOrder

                .Account = modGLDeclares.webVar.g_sPass
                .URL = modGLDeclares.webVar.g_sURL
                .PostData = modGLDeclares.webVar.g_sSite
                .Connect()

                XMLString = .XMLResponse

            End With
            myOrder = Nothing
        Catch ex As Exception
            WebShowMessagesOrders = False
            modGLDeclares.webVar.g_sError = "error1"
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when any row of table webVar.sTable in the reply has an activation code and a
    ''' no_activated count at or above no_allowed, both read through F.GVal; otherwise it returns 0.
    ''' A read error returns 1. With g_bTableOnly set, or with no matching table, the result stays
    ''' 0.
    ''' </summary>
    Private Function ReturnCustomer_lic(ByVal sXML As String, ByVal sID As String, ByVal sName As String) As Short
        Dim i As Integer
        Dim c As Integer
        Dim sno As String
        Dim stemp As String = String.Empty
        Dim astemp As String = String.Empty
        Dim sno1 As String = String.Empty
        Dim sac As String = String.Empty

        ReturnCustomer_lic = 0
        Try
            Dim ds As DataSet = New DataSet
            ds.ReadXml(New StringReader(sXML))

            If Not modGLDeclares.webVar.g_bTableOnly Then
                If ds.Tables.Count <> 0 Then
                    ' m_bShow is cleared here and stays cleared for later CreateMessageList calls,
                    ' which insert rows only while it is False.
                    modGLDeclares.webVar.m_bShow = False
                    If Not modGLDeclares.webVar.m_bShow Then
                        If ds.Tables.Contains(modGLDeclares.webVar.sTable) Then
                            c = ds.Tables(modGLDeclares.webVar.sTable).Rows.Count
                            If c > 0 Then
                                For i = 0 To c - 1
                                    sac = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("activation_code").ToString
                                    sno = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("no_activated").ToString
                                    astemp = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("no_allowed").ToString

                                    Try
                                        ' g_nNo_allowed is overwritten for each row examined, so
                                        ' it ends with the value of the matching row or the last
                                        ' row. A conversion failure is ignored and leaves the
                                        ' earlier value in place.
                                        g_nNo_allowed = F.GVal(astemp)
                                    Catch ex As Exception

                                    End Try

                                    ' And evaluates both sides. Example: with a code present,
                                    ' no_activated "5" and no_allowed "5" give 1, while "4" and
                                    ' "5" keep 0.
                                    If sac <> "" And F.GVal(sno) >= F.GVal(astemp) Then ReturnCustomer_lic = 1 : Exit For
                                Next
                            End If

                        End If

                    End If
                End If
            End If

        Catch ex As Exception
            ReturnCustomer_lic = 1
        End Try
    End Function

    ''' <summary>
    ''' Has the opposite default to ReturnCustomer_lic: it starts at 1 and returns 0 only when some
    ''' row has an activation code and both no_activated and no_allowed are nonzero. Errors,
    ''' g_bTableOnly or a missing table give 1.
    ''' </summary>
    Private Function ReturnCustomer_lic1(ByVal sXML As String, ByVal sID As String, ByVal sName As String) As Short
        Dim i As Integer
        Dim c As Integer
        Dim sno As String
        Dim stemp As String = String.Empty
        Dim astemp As String = String.Empty
        Dim sno1 As String = String.Empty
        Dim sac As String = String.Empty

        ReturnCustomer_lic1 = 1
        Try
            Dim ds As DataSet = New DataSet
            ds.ReadXml(New StringReader(sXML))

            If Not modGLDeclares.webVar.g_bTableOnly Then
                If ds.Tables.Count <> 0 Then
                    modGLDeclares.webVar.m_bShow = False
                    If Not modGLDeclares.webVar.m_bShow Then
                        If ds.Tables.Contains(modGLDeclares.webVar.sTable) Then
                            c = ds.Tables(modGLDeclares.webVar.sTable).Rows.Count
                            If c > 0 Then
                                For i = 0 To c - 1
                                    sac = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("activation_code").ToString
                                    sno = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("no_activated").ToString
                                    astemp = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("no_allowed").ToString

                                    ' Example: code "X", activated "2" and allowed "3" give 0;
                                    ' activated "0" leaves 1.
                                    If sac <> "" And F.GVal(sno) <> 0 And F.GVal(astemp) <> 0 Then ReturnCustomer_lic1 = 0 : Exit For
                                Next
                            End If

                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ReturnCustomer_lic1 = 1
        End Try
    End Function

    ''' <summary>
    ''' Return codes are 0 when a row matches sID as orders_id and sName as customers_name with
    ''' status 3 or 4, and 2 when the reply parsed into tables but nothing matched. It returns 1
    ''' when g_bTableOnly is set, no tables were read, or reading failed.
    ''' </summary>
    Private Function ReturnOrders(ByVal sXML As String, ByVal sID As String, ByVal sName As String) As Short
        Dim i As Integer
        Dim c As Integer
        Dim sno As String
        Dim stemp As String = String.Empty
        Dim astemp As String = String.Empty
        Dim sno1 As String = String.Empty
        Dim sac As String = String.Empty

        ReturnOrders = 1
        Try
            Dim ds As DataSet = New DataSet
            ds.ReadXml(New StringReader(sXML))

            If Not modGLDeclares.webVar.g_bTableOnly Then
                If ds.Tables.Count <> 0 Then
                    ' Raised to 2 as soon as any table is present, before the search, so 2 means
                    ' "read but not found".
                    ReturnOrders = 2
                    modGLDeclares.webVar.m_bShow = False
                    If Not modGLDeclares.webVar.m_bShow Then

                        If ds.Tables.Contains(modGLDeclares.webVar.sTable) Then
                            c = ds.Tables(modGLDeclares.webVar.sTable).Rows.Count
                            If c > 0 Then
                                For i = 0 To c - 1
                                    sac = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("orders_id").ToString
                                    sno = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("customers_name").ToString
                                    astemp = ds.Tables(modGLDeclares.webVar.sTable).Rows(i).Item("orders_status").ToString

                                    ' All values are compared as strings, so "3" matches but " 3"
                                    ' or "03" does not.
                                    If sac = sID And sno = sName And (astemp = "4" Or astemp = "3") Then ReturnOrders = 0 : Exit For
                                Next
                            End If

                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ReturnOrders = 1
        End Try
    End Function

    ''' <summary>
    ''' Posts g_sSite to g_sURL through WebBridge1 without using the reply; UpdateWebData uses it to
    ''' send inserts or updates. A failure only sets g_sError to "error1".
    ''' </summary>
    Public Sub WebShowMessages1()
        Try

            Dim XMLString As String
            Dim myOrder As New WebBridge1()

            Net.ServicePointManager.Expect100Continue = False

            With myOrder

                .Account = modGLDeclares.webVar.g_sPass
                .URL = modGLDeclares.webVar.g_sURL
                .PostData = modGLDeclares.webVar.g_sSite
                .Connect()

                XMLString = .XMLResponse

            End With
            myOrder = Nothing
        Catch ex As Exception
            modGLDeclares.webVar.g_sError = "error1"
        End Try
    End Sub

    ''' <summary>
    ''' Cleans and repairs the XML reply, then reads it into a DataSet. When g_bTableOnly is False
    ''' it inserts each row of table webVar.sTable into the local table Web&lt;sTable&gt;. When
    ''' g_bTableOnly is True it stores, through SaveCTF, the names of unlisted columns of products
    ''' or products_description. Errors set g_sError to "error".
    ''' </summary>
    Private Sub CreateMessageList(ByVal XMLString As String)
        Dim dTemp As Double
        Dim sField As String
        Dim bIsValid As Boolean
        Dim lFileLength As Long
        Dim nPos As Integer
        Dim nStart As Integer
        Dim bInsertOk As Boolean = False
        Dim sSql As String = String.Empty
        Dim sMem As String = String.Empty
        Dim sData As String = String.Empty
        Dim sDataType As String = String.Empty
        Dim nRowCount As Integer
        Dim nColCount As Integer
        Dim sTemp As String = String.Empty
        Dim sMemo As String = String.Empty
        Dim sMemoName As String = String.Empty
        Dim sMemoCount As String = String.Empty
        Dim nType As String = String.Empty
        Dim sNameField As String = String.Empty

        Try
            ' HTML formatting tags inside text values would otherwise be read as XML elements.
            XMLString = XMLString.Replace("<br>", "")
            XMLString = XMLString.Replace("<b>", "")
            XMLString = XMLString.Replace("</b>", "")
            ' A free-standing " & " becomes " and " so that it is not taken as the start of an
            ' entity.
            XMLString = XMLString.Replace(" & ", " and ")   '**13054
            ' For products_description every remaining "&" is removed, so no entities survive in
            ' that table.
            If modGLDeclares.webVar.sTable = "products_description" Then XMLString = XMLString.Replace("&", "")
            ' Only the letters are removed, so "&quot;" becomes ";".
            XMLString = XMLString.Replace("&quot", "")
            XMLString = XMLString.Replace("&qout", "")
            XMLString = XMLString.Replace("&uuml", "")
            XMLString = XMLString.Replace(vbCrLf, ":;:;")
            If modGLDeclares.webVar.sTable = "orders_total" Then
                XMLString = XMLString.Replace("<strong>", "")
                XMLString = XMLString.Replace("</strong>", "")
            End If
            If Not modGLDeclares.webVar.g_bTableOnly Then
                If modGLDeclares.webVar.sTable = "products_description" Then
                    XMLString = XMLString.Replace("<products_description>", "<products_description1>")
                    XMLString = XMLString.Replace("</products_description>", "</products_description1>")
                    XMLString = XMLString.Replace("<products_description1><products_id>", "<products_description><products_id>")
                    XMLString = XMLString.Replace("</products_viewed></products_description1>", "</products_viewed></products_description>")
                End If
            End If

            sTemp = XMLString

            ' In the repair loop, each pass tries to load the text. A clean load leaves bIsValid
            ' False and exits; a failure escapes one character near the error and tries again.
            For i As Integer = 0 To sTemp.Length
                Try
                    bIsValid = False
                    Dim xmlDoc As XmlDocument = New XmlDocument
                    ' With no resolver set, DTDs and external entities in the reply are not
                    ' fetched.
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.LoadXml(sTemp)
                Catch e As XmlException

                    ' Converts the error's line and column into a 1-based character position in
                    ' the whole text.
                    lFileLength = GetCharOffset(sTemp, e.LineNumber, e.LinePosition)
                    ' If the same position fails ten times in a row, escaping did not help, and
                    ' the loop stops with the text as it is.
                    If lFileLength = lnum1 Then
                        nCounter = nCounter + 1
                        If nCounter = 10 Then
                            bIsValid = False
                            Exit For
                        End If
                    Else
                        lnum1 = lFileLength
                        nCounter = 0
                    End If
                    ' The search for a special character starts two positions before the reported
                    ' one.
                    sTemp = ReplaceSpecialChars(lFileLength, sTemp, 2)
                    bIsValid = True
                End Try
                If Not bIsValid Then Exit For

            Next
            sTemp = sTemp.Replace(":;:;", vbCrLf)
            Dim dsMes As DataSet = New DataSet
            ' ReadXml infers tables from the element structure; the wanted rows are in the table
            ' named like webVar.sTable.
            dsMes.ReadXml(New StringReader(sTemp))

            If Not modGLDeclares.webVar.g_bTableOnly Then
                If dsMes.Tables.Count <> 0 Then
                    ' When m_bShow is True, nothing is inserted; ReturnCustomer_lic,
                    ' ReturnCustomer_lic1 and ReturnOrders clear it.
                    If Not modGLDeclares.webVar.m_bShow Then
                        If dsMes.Tables.Contains(modGLDeclares.webVar.sTable) Then
                            nRowCount = dsMes.Tables(modGLDeclares.webVar.sTable).Rows.Count
                            nColCount = dsMes.Tables(modGLDeclares.webVar.sTable).Columns.Count
                            If nRowCount > 0 Then

                                For nPos = 0 To nRowCount - 1
                                    ' Builds one INSERT per row: sMem collects the column names
                                    ' and sData the matching literals, both in parentheses.
                                    sMem = "("
                                    sData = "("
                                    bInsertOk = False
                                    sSql = "INSERT INTO [Web" & modGLDeclares.webVar.sTable & "] "
                                    If nPos = 18 Then modGLDeclares.webVar.sTable = modGLDeclares.webVar.sTable
                                    For nStart = 0 To nColCount - 1
                                        ' bInsertOk tells whether a column has been added yet.
                                        ' Until one has, no leading " , " is written, so the first
                                        ' accepted column may follow skipped or empty ones.
                                        If nStart = 0 Or Not bInsertOk Then
                                            ' Empty cells are left out of the INSERT entirely, so
                                            ' the column gets the database default.
                                            If Not dsMes.Tables(modGLDeclares.webVar.sTable).Rows(nPos).Item(nStart).ToString = "" Then

                                                sField = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Columns(nStart).ColumnName)
                                                ' These three columns are never copied. For
                                                ' products, products_description, orders and
                                                ' customers only listed columns pass, and any other
                                                ' table keeps every column.
                                                Select Case sField
                                                    Case "orders_total_Id_0", "orders_request_offer", "shipping_method"
                                                    Case Else
                                                        Select Case modGLDeclares.webVar.sTable
                                                            Case "products"
                                                                Select Case sField
                                                                    Case "products_id", "products_quantity", "products_model", "products_image", "products_date_added", _
                                             "products_last_modified", "products_date_available", "products_weight", "products_status", "products_tax_class_id", _
                                             "manufacturers_id", "products_ordered", "products_itemnr", "products_price"
                                                                        bIsValid = True
                                                                    Case Else
                                                                        bIsValid = False
                                                                End Select
                                                            Case "products_description"
                                                                Select Case sField
                                                                    Case "products_id", "language_id", "products_name", "products_description", "products_url", "products_viewed", "products_description1"
                                                                        bIsValid = True
                                                                    Case Else
                                                                        bIsValid = False
                                                                End Select
                                                            Case "orders"
                                                                bIsValid = CheckFieldOrders(sField)
                                                            Case "customers"
                                                                bIsValid = CheckFieldCustomers(sField)
                                                            Case Else
                                                                bIsValid = True
                                                        End Select
                                                        If bIsValid Then
                                                            sMemo = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Columns(nStart).ColumnName)
                                                            sDataType = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Rows(nPos).Item(nStart).ToString)
                                                            ' CheckDataType returns the SQL literal or an empty
                                                            ' result, and an empty result leaves the column out.
                                                            sDataType = CheckDataType(sMemo, sDataType)
                                                            If sDataType <> "" Then
                                                                ' Columns named currency, text or value are written
                                                                ' as currency1, text1 or value1 in the local table.
                                                                Select Case sMemo
                                                                    Case "currency" : sMemo = sMemo & "1"
                                                                    Case "text" : sMemo = sMemo & "1"
                                                                    Case "value" : sMemo = sMemo & "1"
                                                                End Select
                                                                sMem = sMem & sMemo
                                                                sData = sData & sDataType
                                                                bInsertOk = True
                                                            End If
                                                        End If
                                                End Select
                                            End If
                                        Else
                                            If Not dsMes.Tables(modGLDeclares.webVar.sTable).Rows(nPos).Item(nStart).ToString = "" Then

                                                sField = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Columns(nStart).ColumnName)
                                                Select Case sField
                                                    Case "orders_total_Id_0", "orders_request_offer", "shipping_method"
                                                    Case Else
                                                        Select Case modGLDeclares.webVar.sTable
                                                            Case "products"
                                                                Select Case sField
                                                                    Case "products_id", "products_quantity", "products_model", "products_image", "products_date_added", _
                                             "products_last_modified", "products_date_available", "products_weight", "products_status", "products_tax_class_id", _
                                             "manufacturers_id", "products_ordered", "products_itemnr", "products_price"
                                                                        bIsValid = True
                                                                    Case Else
                                                                        bIsValid = False
                                                                End Select
                                                            Case "products_description"
                                                                Select Case sField
                                                                    Case "products_id", "language_id", "products_name", "products_description", "products_url", "products_viewed", "products_description1"
                                                                        bIsValid = True
                                                                    Case Else
                                                                        bIsValid = False
                                                                End Select
                                                            Case "orders"
                                                                bIsValid = CheckFieldOrders(sField)
                                                            Case "customers"
                                                                bIsValid = CheckFieldCustomers(sField)
                                                            Case Else
                                                                bIsValid = True
                                                        End Select
                                                        If bIsValid Then
                                                            sMemo = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Columns(nStart).ColumnName)
                                                            sDataType = Trim(dsMes.Tables(modGLDeclares.webVar.sTable).Rows(nPos).Item(nStart).ToString)

                                                            If modGLDeclares.webVar.sTable = "products_description" And sMemo = "products_description1" Then sMemo = "products_description"
                                                            sDataType = CheckDataType(sMemo, sDataType)
                                                            If sDataType <> "" Then
                                                                Select Case sMemo
                                                                    Case "currency" : sMemo = sMemo & "1"
                                                                    Case "text" : sMemo = sMemo & "1"
                                                                    Case "value" : sMemo = sMemo & "1"
                                                                End Select
                                                                ' Example for orders: orders_id "7" and
                                                                ' customers_name "Ann" give "(orders_id ,
                                                                ' customers_name)" and "(7 , 'Ann')".
                                                                sMem = sMem & " , " & sMemo
                                                                sData = sData & " , " & sDataType
                                                            End If
                                                        End If
                                                End Select
                                            End If
                                        End If
                                    Next
                                    sMem = sMem & ")"
                                    sData = sData & ")"

                                    ' Example result: "INSERT INTO [Weborders] (orders_id ,
                                    ' customers_name) VALUES (7 , 'Ann')".
                                    sSql = sSql & sMem & " VALUES " & sData
                                    BLLDF.ExecuteSQL(1, sSql)
                                Next
                            End If
                        End If
                    End If
                End If
            End If

            ' Table-only mode inserts nothing. Instead it lists, joined with ";", the columns of
            ' products or products_description that CheckFieldName does not recognise.
            If modGLDeclares.webVar.g_bTableOnly Then
                sMemo = String.Empty
                Dim lDataLength As Integer
                If modGLDeclares.webVar.sTable = "products_description" Then
                    sMemoName = "ProDes"
                    sMemoCount = "ProDC"
                    nType = "ProDe"
                    For i As Integer = 0 To dsMes.Tables("products_description").Columns.Count - 1
                        sNameField = dsMes.Tables("products_description").Columns(i).ColumnName
                        If Not CheckFieldName(sNameField, webVar.sTable) Then
                            If sMemo <> String.Empty Then
                                sMemo = sMemo & ";" & sNameField.Trim
                            Else
                                sMemo = sNameField.Trim
                            End If
                        End If
                    Next
                ElseIf modGLDeclares.webVar.sTable = "products" Then

                    sMemoName = "Produc"
                    sMemoCount = "ProC"
                    nType = "Produ"
                    For i As Integer = 0 To dsMes.Tables("products").Columns.Count - 1
                        sNameField = dsMes.Tables("products").Columns(i).ColumnName
                        If Not CheckFieldName(sNameField, modGLDeclares.webVar.sTable) Then
                            If sMemo <> String.Empty Then
                                sMemo = sMemo & ";" & sNameField.Trim
                            Else
                                sMemo = sNameField.Trim
                            End If
                        End If
                    Next

                End If

                Dim sCountData As String = String.Empty
                Dim ContainsData As String = String.Empty

                ' Lists longer than 250 characters are split into 250-character chunks. Example:
                ' 600 characters give 2.4, and Fix gives 2, so 3 chunks are saved as ProDe1 to
                ' ProDe3 (or Produ1 to Produ3), and the count key receives "3".
                lDataLength = sMemo.Length
                dTemp = lDataLength / 250
                ' Exactly 250 characters give 1.0, which is not above 1, so that length is still
                ' saved whole.
                If dTemp > 1 Then
                    sCountData = Fix(dTemp).ToString
                    lDataLength = CType(sCountData, Integer) + 1
                    nStart = 1
                    For i As Integer = 1 To lDataLength
                        ContainsData = Mid(sMemo, nStart, 250)
                        ContainsData = Trim(ContainsData)
                        bInsertOk = g_DataFunctionsDB.SaveCTF(nType & i.ToString, ContainsData)
                        nStart = nStart + 250
                    Next
                    bInsertOk = g_DataFunctionsDB.SaveCTF(sMemoCount, lDataLength.ToString)
                Else
                    bInsertOk = g_DataFunctionsDB.SaveCTF(sMemoCount, "")
                    bInsertOk = g_DataFunctionsDB.SaveCTF(sMemoName, sMemo)
                End If
            End If
        Catch ex As Exception
            If modGLDeclares.webVar.m_bShow Then
                modGLDeclares.webVar.g_sError = "error"
            End If
            modGLDeclares.webVar.g_sError = "error"
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same cleaning and repair loop as CreateMessageList but only returns the repaired
    ''' text, with line breaks restored, for ReturnOrders and the license checks. It returns an
    ''' empty string when anything other than an XML parse error is thrown.
    ''' </summary>
    Private Function CreateMessageListOrders(ByVal XMLString As String) As String
        Dim dTemp As Double
        Dim sField As String
        Dim bIsValid As Boolean
        Dim lFileLength As Long
        Dim nPos As Integer
        Dim nStart As Integer
        Dim bInsertOk As Boolean = False
        Dim sSql As String = String.Empty
        Dim sMem As String = String.Empty
        Dim sData As String = String.Empty
        Dim sDataType As String = String.Empty
        Dim nRowCount As Integer
        Dim nColCount As Integer
        Dim sTemp As String = String.Empty
        Dim sMemo1 As String = String.Empty
        Dim sMemo2 As String = String.Empty

        Try
            XMLString = XMLString.Replace("<br>", "")
            XMLString = XMLString.Replace("<b>", "")
            XMLString = XMLString.Replace("</b>", "")
            XMLString = XMLString.Replace(" & ", " and ")   '**13054
            If modGLDeclares.webVar.sTable = "products_description" Then XMLString = XMLString.Replace("&", "")
            XMLString = XMLString.Replace("&quot", "")
            XMLString = XMLString.Replace("&qout", "")
            XMLString = XMLString.Replace("&uuml", "")
            XMLString = XMLString.Replace(vbCrLf, ":;:;")
            If modGLDeclares.webVar.sTable = "orders_total" Then
                XMLString = XMLString.Replace("<strong>", "")
                XMLString = XMLString.Replace("</strong>", "")
            End If
            sTemp = XMLString

            For i As Integer = 0 To sTemp.Length
                Try
                    bIsValid = False
                    Dim xmlDoc As XmlDocument = New XmlDocument
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.LoadXml(sTemp)
                Catch e As XmlException

                    If e.LineNumber <> 1 Then
                        lFileLength = e.LineNumber
                    Else
                        lFileLength = e.LinePosition
                    End If
                    If lFileLength = lnum1 Then
                        nCounter = nCounter + 1
                        If nCounter = 10 Then
                            bIsValid = False
                            Exit For
                        End If
                    Else
                        lnum1 = lFileLength
                        nCounter = 0
                    End If
                    sTemp = ReplaceSpecialChars(lFileLength, sTemp, 2)
                    bIsValid = True
                End Try
                If Not bIsValid Then Exit For

            Next
            ' If the loop gave up after ten failures, the text is returned still unparsable.
            sTemp = sTemp.Replace(":;:;", vbCrLf)
        Catch ex As Exception
            sTemp = ""
        End Try
        Return sTemp
    End Function

    ''' <summary>
    ''' Holds the orders columns CreateMessageList copies; any other name returns False.
    ''' </summary>
    Private Function CheckFieldOrders(ByVal sField As String) As Boolean

        Try
            Select Case sField
                Case "orders_id", "customers_id", "customers_name", "customers_company", "customers_street_address", "customers_suburb", "customers_city", _
                     "customers_postcode", "customers_state", "customers_country", "customers_telephone", "customers_email_address", "customers_address_format_id", _
                     "delivery_name", "delivery_company", "delivery_street_address", "delivery_suburb", "delivery_city", "delivery_postcode", "delivery_state", "delivery_country", _
                     "delivery_address_format_id", "billing_name", "billing_company", "billing_street_address", "billing_suburb", "billing_city", "billing_postcode", "billing_state", _
                     "billing_country", "billing_address_format_id", "payment_method", "cc_type", "cc_owner", "cc_number", "cc_expires", "last_modified", "date_purchased", _
                     "orders_status", "orders_date_finished", "order_imported", "currency1", "currency", "customers_cusnum", "currency_value"
                    CheckFieldOrders = True
                Case Else
                    CheckFieldOrders = False
            End Select

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Holds the customers columns CreateMessageList copies; any other name returns False.
    ''' </summary>
    Private Function CheckFieldCustomers(ByVal sField As String) As Boolean

        Try
            Select Case sField
                Case "customers_id", "customers_gender", "customers_firstname", "customers_lastname", "customers_dob", "customers_email_address", "customers_default_address_id", _
                     "customers_telephone", "customers_fax", "customers_password", "customers_newsletter", "customers_cusnum", "customers_mobile", "customers_telephoneg"
                    CheckFieldCustomers = True
                Case Else
                    CheckFieldCustomers = False
            End Select

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Tells whether a column is a known one for products or products_description. The table-only
    ''' branch of CreateMessageList records the columns for which this is False. Any other table
    ''' returns False.
    ''' </summary>
    Public Function CheckFieldName(ByVal sField As String, ByVal sTable As String) As Boolean

        ' An empty name returns the default value, False.
        If sField = String.Empty Then Exit Function

        Try
            Select Case sTable
                Case "products"
                    Select Case sField
                        Case "products_id", "products_model", "products_image", "products_date_added", _
                         "products_last_modified", "products_date_available", "products_weight", "products_status", "products_tax_class_id", _
                         "manufacturers_id", "products_ordered", "products_itemnr", "products_price", "products_quantity"
                            CheckFieldName = True
                    End Select
                Case "products_description"
                    Select Case sField
                        ' The _Id names are the key columns that DataSet inference adds for nested
                        ' elements, so they are not reported as extra columns.
                        Case "products_id", "language_id", "products_name", "products_description1", "products_url", "products_viewed", "products_description", "products_description_Id", "products_description_Id_0"
                            CheckFieldName = True
                    End Select

            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Turns a text value into an SQL literal according to its column. Date columns become date
    ''' literals or NULL, listed text columns are quoted through F.CheckForQuote, and other values
    ''' pass through when numeric, empty or NULL and are quoted otherwise. A parse error or an
    ''' unhandled database type leaves the result Nothing, which the caller's &lt;&gt; "" test
    ''' treats as empty, so the column is dropped.
    ''' </summary>
    Private Function CheckDataType(ByVal sField As String, ByVal sValue As String) As String

        Try
            Select Case sField
                Case "last_modified", "date_purchased", "products_date_available", "customers_dob", "products_date_added", "products_last_modified", "orders_date_finished", "date_added", "last_modified", "date_added"
                    ' The all-zero date string is stored as NULL.
                    If sValue <> "0000-00-00 00:00:00" Then
                        ' g_nDatabaseType 0 writes a #-delimited MM/dd/yyyy literal; type 1 writes
                        ' CONVERT(DATETIME, ...) using the format in globalvars.g_sDateFormat.
                        If g_nDatabaseType = 0 Then
                            CheckDataType = "#" & Format(Date.Parse(F.CheckForQuote(Trim(Trim(sValue)))), "MM\/dd\/yyyy") & "#"
                        ElseIf g_nDatabaseType = 1 Then
                            CheckDataType = "CONVERT(DATETIME," & "'" & Format(Date.Parse(F.CheckForQuote(Trim(Trim(sValue)))), globalvars.g_sDateFormat) & "')"
                        End If

                    Else : CheckDataType = "NULL"
                    End If
                Case "products_model", "products_image", "products_itemnr", "customers_name", "customers_company", "customers_street_address", "customers_suburb", "customers_city", _
                         "customers_postcode", "customers_state", "customers_country", "customers_telephone", "customers_email_address", "delivery_name", "delivery_company", "delivery_street_address", "delivery_suburb", _
                         "delivery_city", "delivery_postcode", "delivery_state", "delivery_country", "billing_name", "billing_company", "billing_street_address", "billing_suburb", _
                         "billing_city", "billing_postcode", "billing_state", "billing_country", "payment_method", "cc_type", "cc_owner", "cc_number", _
                         "cc_expires", "sampleTest", "currency", "currencyTest", "products_model", "products_image", _
                         "products_itemnr", "products_name", "products_description", "products_url", _
                         "price_prefix", "products_options_values_name", "products_options_name", "categories_image", _
                         "categories_name", "customers_gender", "customers_firstname", "customers_lastname", "customers_email_address", "customers_telephone", "customers_fax", _
                         "customers_password", "customers_newsletter", "entry_gender", "entry_company", "entry_firstname", "entry_lastname", _
                         "entry_street_address", "entry_suburb", "entry_postcode", "entry_city", "entry_state", "products_model", "products_name", "title", "text", "class", "countries_name", "countries_iso_code_2", "countries_iso_code_3", "comments", "products_options_inn", "customers_mobile", "customers_telephoneg", "shipping_method"
                    ' An empty text value returns Nothing, which drops the column.
                    If sValue <> "" Then
                        CheckDataType = "'" & F.CheckForQuote(sValue) & "'"
                    End If
                Case Else
                    ' Example: "12.5" and "1e3" pass unquoted, "null" passes as is, and "12,5" or
                    ' "abc" are quoted.
                    If sValue = "" OrElse IsNumericValue(sValue) OrElse String.Equals(sValue, "NULL", StringComparison.OrdinalIgnoreCase) Then
                        CheckDataType = sValue
                    Else
                        CheckDataType = "'" & F.CheckForQuote(sValue) & "'"
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Accepts an optional sign, a decimal point and an exponent in the invariant culture. Spaces,
    ''' thousands separators and currency signs make it return False.
    ''' </summary>
    Private Function IsNumericValue(ByVal sValue As String) As Boolean
        Dim dValue As Decimal
        Return Decimal.TryParse(sValue, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint Or Globalization.NumberStyles.AllowExponent, Globalization.CultureInfo.InvariantCulture, dValue)
    End Function

    ''' <summary>
    ''' Maps numeric table codes 1 to 15 to web table names; any other code gives an empty string.
    ''' </summary>
    Public Function GetWebTableNames(ByVal nWhatTable As Integer) As String
        GetWebTableNames = String.Empty

        Try
            Select Case nWhatTable
                Case 1
                    GetWebTableNames = "orders_total"
                Case 2
                    GetWebTableNames = "products_description"
                Case 3
                    GetWebTableNames = "products_to_categories"
                Case 4
                    GetWebTableNames = "products_attributes"
                Case 5
                    GetWebTableNames = "products_options_values"
                Case 6
                    GetWebTableNames = "products_options"
                Case 7
                    GetWebTableNames = "categories"
                Case 8
                    GetWebTableNames = "categories_description"
                Case 9
                    GetWebTableNames = "customers"
                Case 10
                    GetWebTableNames = "address_book"
                Case 11
                    GetWebTableNames = "products"
                Case 12
                    GetWebTableNames = "orders_products"
                Case 13
                    GetWebTableNames = "orders"
                Case 14
                    GetWebTableNames = "countries"
                Case 15
                    GetWebTableNames = "orders_status_history"

            End Select

        Catch ex As Exception
            GetWebTableNames = ""
        End Try
    End Function

    ''' <summary>
    ''' Removes all rows from the local copy Web&lt;sWhat&gt;. Database type 0 uses the "DELETE *
    ''' FROM" form, and other types use plain DELETE FROM.
    ''' </summary>
    Private Sub DeleteTable(ByVal sWhat As String)
        Dim sSql As String = String.Empty
        'delete table

        If g_nDatabaseType = 0 Then
            sSql = "DELETE * FROM [Web" & sWhat & "] "
        Else
            sSql = "DELETE FROM [Web" & sWhat & "] "
        End If
        BLLDF.ExecuteSQL(1, sSql)

    End Sub

    Private Function GetCharOffset(ByVal sText As String, ByVal nLine As Integer, ByVal nLinePos As Integer) As Long
        Dim nIndex As Integer = 0
        For n As Integer = 2 To nLine
            Dim nNext As Integer = sText.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}, nIndex)
            ' When there are fewer breaks than lines, the offset is taken from the last break
            ' found.
            If nNext < 0 Then Exit For
            If sText.Chars(nNext) = ControlChars.Cr AndAlso nNext + 1 < sText.Length AndAlso sText.Chars(nNext + 1) = ControlChars.Lf Then nNext = nNext + 1
            nIndex = nNext + 1
        Next
        Return nIndex + nLinePos
    End Function

    ''' <summary>
    ''' Escapes the first XML-special character found at or after position llinenumber minus
    ''' sNumber, so the repair loop can retry the load. A '&lt;' that starts a closing tag, or a
    ''' '&gt;', instead makes it look back for an earlier '&gt;' and call itself with that distance
    ''' as sNumber. Any error, including a negative start or no special character at all, returns
    ''' the input unchanged.
    ''' </summary>
    Function ReplaceSpecialChars(ByVal llinenumber As Long, ByVal sXMLString As String, ByVal sNumber As Short) As String

        ReplaceSpecialChars = String.Empty
        Dim sChar As String = String.Empty
        Dim sReturnBefore As String = String.Empty
        Dim sReturnAfter As String
        Dim bSpecial As Boolean
        Dim nPos As Short
        Dim nDummy As Long
        Dim sTemp As String
        Try
            sTemp = sXMLString
            nDummy = llinenumber
            nDummy = nDummy - sNumber
            ' sReturnBefore is kept as it is; only sTemp, the part after it, is searched and
            ' changed.
            sReturnBefore = Mid(sTemp, 1, nDummy)
            sTemp = Mid(sTemp, nDummy + 1, sXMLString.Length)

            Dim arr(4) As Integer
            Dim m_SearchCHar As Long = 0
            Dim m_SearchCHar1 As Long = 0
            Dim m_SearchCHar2 As Long = 0
            Dim m_SearchCHar3 As Long = 0
            Dim m_SearchCHar4 As Long = 0
            Dim m_SearchCHar5 As Long = 0

            m_SearchCHar1 = InStr(sTemp, "<")
            arr(0) = m_SearchCHar1
            m_SearchCHar2 = InStr(sTemp, "&")
            arr(1) = m_SearchCHar2
            m_SearchCHar3 = InStr(sTemp, ">")
            arr(2) = m_SearchCHar3
            m_SearchCHar4 = InStr(sTemp, "''")
            arr(3) = m_SearchCHar4
            m_SearchCHar5 = InStr(sTemp, "'")
            arr(4) = m_SearchCHar5
            ' After sorting, the zeros from characters not found come first, so the first nonzero
            ' entry is the nearest special character.
            System.Array.Sort(arr)

            For nPos = 0 To 4
                If arr(nPos) <> 0 Then
                    m_SearchCHar = arr(nPos)
                    Exit For
                End If
            Next

            ' The ElseIf order decides which character is escaped when two searches report the
            ' same position, as "''" and "'" do.
            If m_SearchCHar = m_SearchCHar1 Then

                sChar = "&lt;"
                ' A "</" is a valid closing tag, so it is not escaped; the loop measures how far
                ' back the last '>' in the earlier text lies.
                If Mid(sTemp, m_SearchCHar + 1, 1) = "/" Then
                    For nPos = 0 To 1000
                        sReturnAfter = Right(sReturnBefore, nPos)
                        If Left(sReturnAfter, 1) = ">" Then Exit For
                    Next
                    ' The recursive result becomes the return value, and bSpecial stops the code
                    ' below from replacing it.
                    ReplaceSpecialChars = ReplaceSpecialChars(llinenumber, sXMLString, nPos)
                    bSpecial = True
                End If
            ElseIf m_SearchCHar = m_SearchCHar2 Then
                sChar = "&amp;"
            ElseIf m_SearchCHar = m_SearchCHar3 Then
                sChar = "&gt;"
                For nPos = 0 To 1000
                    sReturnAfter = Right(sReturnBefore, nPos)
                    If Left(sReturnAfter, 1) = ">" Then Exit For
                Next
                ReplaceSpecialChars = ReplaceSpecialChars(llinenumber, sXMLString, nPos)
                bSpecial = True
            ElseIf m_SearchCHar = m_SearchCHar4 Then
                sChar = "&quot;"
            ElseIf m_SearchCHar = m_SearchCHar5 Then
                sChar = "&apos;"

            End If


            ' Example: sTemp "a&b" gives "a&amp;b", with sReturnBefore put back in front.
            If Not bSpecial Then
                ReplaceSpecialChars = Mid(sTemp, 1, m_SearchCHar - 1) & sChar
                ReplaceSpecialChars = ReplaceSpecialChars & Mid(sTemp, m_SearchCHar + 1, sTemp.Length)
                ReplaceSpecialChars = sReturnBefore & ReplaceSpecialChars
            End If

        Catch ex As Exception
            ReplaceSpecialChars = sXMLString
        End Try
    End Function


End Module
