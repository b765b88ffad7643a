Option Strict Off
Option Explicit On

Imports melraNo.modFunc
Imports calsaVel
Imports fennoNex
Imports vallaTro
Imports fenmeTia
Imports melraNo

Public Class DataExclussion
    ''' <summary>
    ''' Message lookup by number, built in the constructor from the language-file arguments; every
    ''' message shown to the user in this class comes from here.
    ''' </summary>
    Dim c_Mess As Messages = Nothing
    ''' <summary>
    ''' Data access object that every query, insert and delete in this class goes through. It is
    ''' supplied by the caller of the constructor.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing
    Private DAD As New fennoNex.DatabaseFunctionDA

    ' file handling next for Global module find function---------------------------------------------->>>>
    Private F As New fenmeTia.Formats
    ' file handling next for Global module find function----------------------------------------------<<<<

    ' <<<START START START START<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    Dim g_sApptitle As String
    ''' <summary>
    ''' False picks the Access-style "DELETE * FROM [Open Forms]" statement and True picks the SQL
    ''' Server form with the [dbo] schema. The code compares it with 0, which under Option Strict
    ''' Off means False.
    ''' </summary>
    Dim g_nDatabaseType As Boolean
    ''' <summary>
    ''' Scratch arrays of name/value pairs. They are overwritten by each call that uses them, so
    ''' their contents only matter within that call.
    ''' </summary>
    Dim arrField() As innGlobal.utField
    Dim arrWhere() As innGlobal.utField
    Dim arrOrder() As innGlobal.utField
    Dim arrGrdCol() As innGlobal.GridColumns
    Const nBase As Integer = 1000
    Const nBase2 As Integer = 2000
    Const nBase3 As Integer = 3000
    Const nBase4 As Integer = 1000

    Public WriteOnly Property SetAppTitle() As String
        Set(ByVal Value As String)
            g_sApptitle = Value
        End Set
    End Property

    Public WriteOnly Property nDatabaseType() As Boolean
        Set(ByVal Value As Boolean)
            g_nDatabaseType = Value
        End Set
    End Property
    ''' <summary>
    ''' Keeps the supplied data object and builds the message lookup. Both must exist before any
    ''' other method is called, because none of them check for Nothing.
    ''' </summary>
    Public Sub New(ByVal bLangFileOK As Boolean, ByVal sMessLngFile As String, ByVal blldf1 As DatabaseFunctionBL)
        MyBase.New()

        BLLDF = blldf1
        c_Mess = New Messages(bLangFileOK, sMessLngFile)
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal. For example, it's
    ''' becomes it''s, and the literal then closes at the right quote.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Checks the [Open Forms] lock table before a form is opened. If there is no conflict, it
    ''' records a lock row (ID and record, no user) and returns True. If there is a conflict, the
    ''' user can choose to clear all rows without a user name and continue. Project entries skip the
    ''' check.
    ''' </summary>
    Public Function IsItOkayToEnter(ByVal sWhatID As String, ByVal sWhatRecord As String, Optional ByVal bProject As Boolean = False) As Boolean
        Dim i As Integer
        Dim sSource As String, sSql As String
        Dim bFound As Boolean

        Dim sRetMessage As String = ""
        Try
            ' The default result is True, so the project branch leaves with True and writes no
            ' lock row.
            IsItOkayToEnter = True

            If bProject = True Then
                Exit Function
            Else ' NOT A PROJECT
                ' Val reads the leading number, so an empty or non-numeric record such as "" or
                ' "abc" gives 0 and is handled as a normal entry. A value such as "-4" matches no
                ' case, produces no message, and falls through to inserting a lock row.
                Select Case Val(sWhatRecord)
                    Case Is >= 0 ' NORMAL ENTRY, BUT LOCK MASTER/PACK

                        ' A pending master lock ("-1") on the same ID blocks a normal entry before
                        ' that record's own lock is checked.
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            bFound = SearchForEntry(sWhatID, sWhatRecord, 0)
                            If bFound = True Then
                                sRetMessage = c_Mess.ShowMessage(292) & vbNewLine & c_Mess.ShowMessage(3213)
                            End If
                        End If
                    Case -1 ' GET LOCK MASTER
                        ' Operation 1 ignores the record argument and looks only for a "-3" row on
                        ' this ID.
                        bFound = SearchForEntry(sWhatID, "", 1)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(293) & vbNewLine & c_Mess.ShowMessage(3213)
                        End If
                    Case -2 ' GET LOCK PACK

                        ' A pack request is blocked by a master lock, then by another pack row
                        ' ("-2"). If neither is found, a "-3" row on the same ID also blocks it.
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            bFound = SearchForEntry(sWhatID, sWhatRecord, 0)
                            If bFound = False Then
                                bFound = SearchForEntry(sWhatID, "-3", 0)
                            End If
                            If bFound = True Then
                                sRetMessage = c_Mess.ShowMessage(291) & vbNewLine & c_Mess.ShowMessage(3213)
                            End If
                        End If
                    Case -3 ' JUMP FROM -2 TO NORMAL ENTRY
                        ' The "-3" step is blocked by a master lock or by a pack lock on the same
                        ' ID.
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            bFound = SearchForEntry(sWhatID, "-2", 0)
                            If bFound = True Then
                                sRetMessage = c_Mess.ShowMessage(291) & vbNewLine & c_Mess.ShowMessage(3213)
                            End If
                        End If
                End Select
            End If

            If Len(sRetMessage) > 0 Then

                Beep()
                ' DefaultButton2 makes No the default, so pressing Enter does not start the
                ' cleanup.
                i = MsgBox(sRetMessage, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, g_sApptitle)

                ' A result of 6 is Yes. The delete removes every row with an empty or NULL user
                ' name in the whole table, not only the row that caused the conflict.
                If i = 6 Then 'YES HAS BEEN SELECT, SO DELETE ALL RECORDS WITH NO USERNAME
                    If g_nDatabaseType = 0 Then
                        sSql = "DELETE * FROM [Open Forms] "
                        sSql = sSql & "WHERE [Open Forms].[UserName] = '' OR [Open Forms].[UserName] IS NULL "
                    Else
                        sSql = "DELETE FROM [dbo].[Open Forms] "
                        sSql = sSql & "WHERE [Open Forms].[UserName] = '' OR [Open Forms].[UserName] IS NULL "
                    End If
                    ' After the cleanup the method returns True without inserting a lock row of
                    ' its own.
                    BLLDF.ExecuteSQL(1, sSql)
                    IsItOkayToEnter = True
                    Exit Function
                Else
                    ' Both No and Cancel land here and deny entry.
                    IsItOkayToEnter = False
                    Exit Function
                End If
            Else
                ' ReDim with upper bound 1 gives exactly two slots, index 0 and index 1. Both
                ' values are wrapped in quotes because AddData receives them as SQL text.
                ReDim arrField(1)
                i = 0
                arrField(i).Name = "ID Nr"
                arrField(i).Value = "'" & SqlText(sWhatID) & "'"

                i = i + 1
                arrField(i).Name = "Record Nr"
                arrField(i).Value = "'" & SqlText(sWhatRecord) & "'"

                sSource = "Open Forms"
                BLLDF.AddData(1, arrField, sSource)

            End If
            'END OF NORMAL TABLES-----------------------------------------------------------<<<<<<<<<<<<
        Catch ex As Exception
            ' Any exception from the lookups, the delete or the insert lands here, so a database
            ' error denies entry instead of opening the form.
            IsItOkayToEnter = False

        End Try

    End Function

    ''' <summary>
    ''' Works like IsItOkayToEnter but also stores the user name and entry time. bFromItem and
    ''' bDontAllow choose what happens on a conflict: inform and still lock, ask as before, or
    ''' inform and refuse.
    ''' </summary>
    Public Function IsItOkayToEnterWithUser(ByVal sWhatID As String, ByVal sWhatRecord As String, _
                            ByVal sUser As String, ByVal bDontAllow As Boolean, _
                            ByVal bFromItem As Boolean, Optional ByVal bProject As Boolean = False) As Boolean
        Dim i As Integer
        Dim t As Date ' record time entered by user
        Dim sSource As String, sSql As String
        Dim bFound As Boolean
        Dim sRetMessage As String = ""
        Dim sFoundUser As String = ""
        Dim z As Integer
        Dim sSource1 As String
        Dim sSql1 As String
        Try
            IsItOkayToEnterWithUser = True


            If bProject = True Then
                Exit Function
            Else ' NOT A PROJECT
                Select Case Val(sWhatRecord)
                    Case Is >= 0 ' NORMAL ENTRY, BUT LOCK MASTER/PACK
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            ' The optional ByRef argument collects the user names of matching
                            ' rows, so the message can say who holds the lock. Only this
                            ' normal-entry branch fills sFoundUser.
                            bFound = SearchForEntry(sWhatID, sWhatRecord, 0, sFoundUser)
                            If bFound = True Then
                                If bFromItem = True Then
                                    sRetMessage = c_Mess.ShowMessage(3808) & vbNewLine & c_Mess.ShowMessage(3809) & sFoundUser & vbNewLine & vbNewLine & c_Mess.ShowMessage(3810)
                                ElseIf bDontAllow = True Then ' entry is locked, don't allow entry, inform user
                                    sRetMessage = c_Mess.ShowMessage(292) & vbNewLine & vbNewLine & c_Mess.ShowMessage(3809) & sFoundUser
                                Else
                                    sRetMessage = c_Mess.ShowMessage(292) & vbNewLine & c_Mess.ShowMessage(3213)
                                End If
                            End If
                        End If
                    Case -1 ' GET LOCK MASTER
                        bFound = SearchForEntry(sWhatID, "", 1)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(293) & vbNewLine & c_Mess.ShowMessage(3213)
                        End If
                    Case -2 ' GET LOCK PACK
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            bFound = SearchForEntry(sWhatID, sWhatRecord, 0)
                            If bFound = False Then
                                bFound = SearchForEntry(sWhatID, "-3", 0)
                            End If
                            If bFound = True Then
                                sRetMessage = c_Mess.ShowMessage(291) & vbNewLine & c_Mess.ShowMessage(3213)
                            End If
                        End If
                    Case -3 ' JUMP FROM -2 TO NORMAL ENTRY
                        bFound = SearchForEntry(sWhatID, "-1", 0)
                        If bFound = True Then
                            sRetMessage = c_Mess.ShowMessage(290) & vbNewLine & c_Mess.ShowMessage(3213)
                        Else
                            bFound = SearchForEntry(sWhatID, "-2", 0)
                            If bFound = True Then
                                sRetMessage = c_Mess.ShowMessage(291) & vbNewLine & c_Mess.ShowMessage(3213)
                            End If
                        End If
                End Select
            End If

            If Len(sRetMessage) > 0 Then
                ' When entering from an item, a conflict is only reported. A lock row is still
                ' added and True is returned, so two rows can then exist for the same ID and
                ' record.
                If bFromItem = True Then ' LOCKED, DON'T ALLOW ACCESS, JUST INFORM USER

                    Beep()
                    MsgBox(sRetMessage, MsgBoxStyle.Information, g_sApptitle)
                    ' Upper bound 3 gives four slots: ID, record, user and time.
                    ReDim arrField(3)
                    i = 0
                    arrField(i).Name = "ID Nr"
                    arrField(i).Value = "'" & SqlText(sWhatID) & "'"

                    i = i + 1
                    arrField(i).Name = "Record Nr"
                    arrField(i).Value = "'" & SqlText(sWhatRecord) & "'"

                    i = i + 1
                    arrField(i).Name = "UserName"
                    arrField(i).Value = "'" & SqlText(sUser) & "'"

                    i = i + 1
                    arrField(i).Name = "DateEntered"
                    t = Now
                    ' "\/" forces a literal slash whatever the culture's date separator is. Month
                    ' 3, day 5 at 14:07 becomes 03/05/yyyy 14:07. Unlike the other fields, the
                    ' value is a T-SQL CONVERT expression rather than a quoted string.
                    arrField(i).Value = "CONVERT(DATETIME, '" & Format(t, "MM\/dd\/yyyy HH:mm") & "', 102)"

                    sSource1 = "Open Forms"
                    BLLDF.AddData(1, arrField, sSource1)

                    IsItOkayToEnterWithUser = True
                ElseIf bDontAllow = False Then ' ASK USER IF THEY WANT TO ENTER ANYWAY, OR CANCEL

                    Beep()
                    ' Same Yes/No/Cancel choice as IsItOkayToEnter. Here too, a Yes returns True
                    ' without adding the caller's own lock row.
                    i = MsgBox(sRetMessage, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, g_sApptitle)

                    If i = 6 Then 'YES HAS BEEN SELECT, SO DELETE ALL RECORDS WITH NO USERNAME
                        If g_nDatabaseType = 0 Then
                            sSql = "DELETE * FROM [Open Forms] "
                            sSql = sSql & "WHERE [Open Forms].[UserName] = '' OR [Open Forms].[UserName] IS NULL "
                        Else
                            sSql = "DELETE FROM [dbo].[Open Forms] "
                            sSql = sSql & "WHERE [Open Forms].[UserName] = '' OR [Open Forms].[UserName] IS NULL "
                        End If
                        BLLDF.ExecuteSQL(1, sSql)
                        IsItOkayToEnterWithUser = True
                    Else
                        IsItOkayToEnterWithUser = False
                    End If
                Else ' DONT ENTER AND TELL USER
                    ' bDontAllow refuses entry without offering the cleanup.
                    Beep()
                    MsgBox(sRetMessage, MsgBoxStyle.Information, g_sApptitle)
                    IsItOkayToEnterWithUser = False
                End If
            Else
                ' The conflict-free path inserts the full four-field lock row, matching the one
                ' written in the bFromItem branch.
                ReDim arrField(3)
                z = 0
                arrField(z).Name = "ID Nr"
                arrField(z).Value = "'" & SqlText(sWhatID) & "'"

                z = z + 1
                arrField(z).Name = "Record Nr"
                arrField(z).Value = "'" & SqlText(sWhatRecord) & "'"

                z = z + 1
                arrField(z).Name = "UserName"
                arrField(z).Value = "'" & SqlText(sUser) & "'"

                z = z + 1
                arrField(z).Name = "DateEntered"
                t = Now
                arrField(z).Value = "CONVERT(DATETIME, '" & Format(t, "MM\/dd\/yyyy HH:mm") & "', 102)"

                sSource1 = "Open Forms"
                BLLDF.AddData(1, arrField, sSource1)

            End If
            'END OF NORMAL TABLES-----------------------------------------------------------<<<<<<<<<<<<
        Catch ex As Exception
            ' Any failure denies entry.
            IsItOkayToEnterWithUser = False

        End Try

    End Function

    ''' <summary>
    ''' Returns True when [Open Forms] holds a row for the ID. Operation 0 matches the given record
    ''' exactly, and operation 1 matches record "-3". Operation 0 also appends the user names of all
    ''' matching rows to sUser. Query exceptions are not caught here and reach the caller's Catch.
    ''' </summary>
    Private Function SearchForEntry(ByVal sWhatID As String, ByVal sWhatRecord As String, ByVal nWhatOp As Integer, Optional ByRef sUser As String = "") As Boolean
        Dim bResult As Boolean
        Dim DV As DataView
        Dim sqlCom As String
        Dim sSource As String
        Dim sTemp As String = ""
        Dim nCount As Integer = 0
        Dim i As Integer


        SearchForEntry = False
        bResult = False

        Select Case nWhatOp
            Case 0
                sqlCom = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & SqlText(sWhatID) & "')) "
                sqlCom = sqlCom & "AND (([Record Nr]='" & SqlText(sWhatRecord) & "')) "
                ' Connection argument 1 is the one used for all lock-table work in this class.
                DV = BLLDF.ExecuteDataTable(1, sqlCom).DefaultView

                If IsNothing(DV) = False Then
                    If DV.Count > 0 Then
                        bResult = True
                        ' If reading a user name fails, the names gathered so far are kept and the
                        ' match still counts.
                        Try
                            For i = 0 To DV.Count - 1
                                ' Names are joined with "; ". A caller passing "" and two rows
                                ' held by u1 and u2 gets "u1; u2". A non-empty starting value is
                                ' kept at the front.
                                If sUser <> "" Then
                                    sUser = sUser & "; "
                                End If
                                sUser = sUser & DV(i)("UserName").ToString
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    bResult = False
                End If

            Case 1
                sqlCom = "SELECT [Open Forms].* FROM [Open Forms] WHERE (([ID Nr]='" & SqlText(sWhatID) & "')) "
                sqlCom = sqlCom & "AND (([Record Nr]='-3')) "
                DV = BLLDF.ExecuteDataTable(1, sqlCom).DefaultView

                If IsNothing(DV) = False Then
                    If DV.Count > 0 Then
                        bResult = True
                    End If
                Else
                    bResult = False
                End If
        End Select

        If bResult = True Then
            ' Rechecks the first row's ID with a case-sensitive string compare, the default binary
            ' Option Compare. A row the query matched as "AB" for a search for "ab" therefore
            ' yields False.
            bResult = (DV(0)("ID Nr").ToString = sWhatID) ' ARE THEY EQUAL??????????
        End If

        SearchForEntry = bResult
    End Function

    ''' <summary>
    ''' Removes lock rows for the ID and record. When sUser is given, only that user's row is
    ''' removed; otherwise rows for every user on that pair are removed. Returns True when the
    ''' delete leaves no error in Err.
    ''' </summary>
    Public Function ExitOpenForms(ByVal sWhatID As String, ByVal sWhatRecord As String, Optional ByVal sUser As String = "") As Boolean
        Try
            Dim nCount As Integer

            If sUser <> "" Then
                nCount = 2

            Else
                nCount = 1
            End If

            ' The upper bound equals the number of extra conditions. With 1 there are two slots
            ' (ID, record) and with 2 there are three, so every slot is filled.
            ReDim arrWhere(nCount)

            Dim i As Integer = 0
            arrWhere(i).Name = "ID Nr"
            ' Each value carries its own "=" operator as well as the quoted literal for
            ' DeleteData's WHERE clause.
            arrWhere(i).Value = "='" & SqlText(sWhatID) & "'"

            i = i + 1
            arrWhere(i).Name = "Record Nr"
            arrWhere(i).Value = "='" & SqlText(sWhatRecord) & "'"

            If sUser <> "" Then
                i = i + 1
                arrWhere(i).Name = "UserName"
                arrWhere(i).Value = "='" & SqlText(sUser) & "'"
            End If

            Dim sSource As String = "Open Forms"
            Err.Clear()
            BLLDF.DeleteData(1, sSource, arrWhere)

            ' If DeleteData throws, the Catch skips this line and the function returns its
            ' default, False.
            ExitOpenForms = (Err().Number = 0)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Grants access unless [MLB006] has a row for this user and process code. A user number below
    ''' 1 is always allowed in.
    ''' </summary>
    Public Function AccessRight(ByVal lUser As Long, ByVal sProcess As String, _
                           ByVal bRead As Integer, ByVal bHasWrite As Integer) As Boolean

        Dim sSql As String
        Dim nCount As Integer
        Dim DV As DataView
        Dim nStatus As Integer
        Dim sRetMessage As String = ""
        Dim sTemp As String = ""
        Dim nCnt As Integer = 0
        Dim bAccess As Boolean = False
        Dim nCountUser As Integer 'HOLDS ACCESS LEVEL OF USER
        Dim nCountRead As Integer 'HOLDS ACCESS LEVEL OF FUNCTION TO USE
        Dim nCountWrite As Integer 'HOLDS ACCESS LEVEL OF FUNCTION TO CHANGE
        Dim nWhichModule As Integer
        Dim i As Integer

        Try


            If lUser < 1 Then
                AccessRight = True
                Exit Function
            End If

            ' If the process code has no dot, InStr gives 0 and Left gets length -1, which throws.
            ' The Catch then returns False.
            i = InStr(sProcess, ".")
            nWhichModule = Val(Left(sProcess, i - 1))

            sSql = "SELECT [MLB006].* FROM [MLB006] WHERE ([AcrUserNr]=" & lUser & ") "
            sSql = sSql & "AND ([AcrFormNr]='" & SqlText(sProcess) & "')"

            DV = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            ' A row in [MLB006] acts as a denial entry. No row means access is granted with no
            ' message.
            If DV.Count > 0 Then
                ' IF FOUND, NO ACCESS RIGHT FOR THIS FUNCTION, RETURN MESSAGE
                sRetMessage = c_Mess.ShowMessage(286) ' No access right to this function.
                bAccess = False
                nStatus = -1
            Else
                sRetMessage = ""
                bAccess = True
                nStatus = -1
            End If

            If nStatus <> -1 Then
                ' FIND LEVEL OF ACCESS OF FUNCTION TO BE USED, STORE IN READ AND WRITE
                nCnt = 0
                While (True)
                    Try
                        sSql = "SELECT [MLB005].* FROM [MLB005] WHERE (([AcrProCode]='" & SqlText(sProcess) & "')) "
                        DV = BLLDF.ExecuteDataTable(0, sSql).DefaultView
                        Exit While
                    Catch ex As Exception


                        If nCnt = 4 Then
                            Exit Function
                        Else
                        End If
                    End Try

                    nCnt = nCnt + 1
                End While

                If DV.Count > 0 Then
                    ' IF USER NOT FOUND NO ACCESS RIGHT TO CHANGE TYPE OF DATA
                    nCountRead = Val(DV(0)("AcrRead").ToString)
                    nCountWrite = Val(DV(0)("AcrWrite").ToString)
                Else
                    sRetMessage = c_Mess.ShowMessage(287) ' No access level found for this function, no access right given.
                    nStatus = -1
                End If
            End If

            If nStatus <> -1 Then

                If bRead Then ' IF READ ONLY, NEED ONLY TO KNOW IF THEY CAN ENTER
                    If nCountUser >= nCountRead Then ' IF USER ACCESS IS GREATER THAN OR EQUAL TO ACCESS REQUIRED TO ENTER
                        bAccess = True
                        ' IF USER CAN ENTER, BUT NOT CHANGE DATA, WRITE MESSAGE
                        If nCountUser < nCountWrite And bHasWrite Then
                            sRetMessage = c_Mess.ShowMessage(289) ' Entry allowed but without changing data
                        End If
                    Else
                        sRetMessage = c_Mess.ShowMessage(288) ' No access right for reading in this information: .....
                    End If
                Else ' if they can change entry, find out if user access is more than or equal to change access, enter only
                    If nCountUser >= nCountWrite Then
                        bAccess = True

                    Else
                        sRetMessage = c_Mess.ShowMessage(289) ' Entry allowed but without changing data
                    End If
                End If
            End If

            ' The message is shown only when there is something to report, so a plain grant stays
            ' silent.
            If sRetMessage <> "" Then
                Beep()
                MsgBox(sRetMessage, MsgBoxStyle.Information, g_sApptitle)

            End If
 
        Catch ex As Exception

        End Try

        ' Runs after the Try, so an exception returns whatever bAccess held at that point, False
        ' unless it was already set.
        AccessRight = bAccess
    End Function

    ''' <summary>
    ''' Compares the user's level for a module with the read and write levels required by a process.
    ''' A level table ([MLB003]) gives the user's level and [MLB005] gives the required levels.
    ''' bRead selects the entry check and otherwise the change check.
    ''' </summary>
    Public Function AccessRight1(ByVal lUser As Integer, ByVal sProcess As String, ByVal bRead As Short, ByVal bHasWrite As Short) As Boolean
        Dim bAccess As Boolean
        Dim nCountUser As Short 'HOLDS ACCESS LEVEL OF USER
        Dim nCountRead As Short 'HOLDS ACCESS LEVEL OF FUNCTION TO USE
        Dim nCountWrite As Short 'HOLDS ACCESS LEVEL OF FUNCTION TO CHANGE
        Dim nStatus As Short
        Dim DV As DataView
        Dim nWhichModule As Short
        Dim sRetMessage As String = String.Empty
        Dim sSql As String = String.Empty

        Try

            If lUser < 1 Then
                Return True
            End If

            ' The module number is the text before the first dot of the process code.
            nWhichModule = F.GVal(F.Left(sProcess, InStr(sProcess, ".") - 1))

            sSql = "SELECT [MLB003].* FROM [MLB003] WHERE (([UserPModNr]=" & nWhichModule & ")) "
            sSql = sSql & "AND (([UserPNr]=" & lUser & ")) "
            ' No row for this module and user means no level at all. nStatus then skips both later
            ' checks and bAccess stays False.
            DV = BLLDF.ExecuteDataTable(1, sSql).DefaultView
            If DV.Count > 0 Then
                nCountUser = F.GVal(DV(0)("UserPAccess").ToString)
            Else
                sRetMessage = c_Mess.ShowMessage(286) ' No access right to this function.
                nStatus = -1
            End If
            ' ---------------------------------------------------------- FINDS ACCESS LEVEL OF FUNCTION TO BE USED
            If nStatus <> -1 Then

                sSql = "SELECT [MLB005].* FROM [MLB005] WHERE (([AcrProCode]='" & SqlText(sProcess) & "')) "
                ' This lookup passes 0 as the first argument, while the user lookup passes 1.
                DV = BLLDF.ExecuteDataTable(0, sSql).DefaultView
                If DV.Count > 0 Then
                    nCountRead = Val(DV(0)("AcrRead").ToString)
                    nCountWrite = Val(DV(0)("AcrWrite").ToString)
                Else
                    sRetMessage = c_Mess.ShowMessage(287) ' No access level found for this function, no access right given.
                    nStatus = -1
                End If
            End If

            If nStatus <> -1 Then
                If bRead Then ' IF READ ONLY, NEED ONLY TO KNOW IF THEY CAN ENTER
                    ' With user level 5, read level 3 and write level 7, entry is allowed. 5 < 7
                    ' is True (-1), and -1 And a nonzero bHasWrite stays nonzero, so the read-only
                    ' message is also shown.
                    If nCountUser >= nCountRead Then ' IF USER ACCESS IS GREATER THAN OR EQUAL TO ACCESS REQUIRED TO ENTER
                        bAccess = True
                        ' IF USER CAN ENTER, BUT NOT CHANGE DATA, WRITE MESSAGE
                        If nCountUser < nCountWrite And bHasWrite Then
                            sRetMessage = c_Mess.ShowMessage(289) ' Entry allowed but without changing data
                        End If
                    Else
                        sRetMessage = c_Mess.ShowMessage(288) ' No access right for reading in this information: .....
                    End If
                Else ' if they can change entry, find out if user access is more than or equal to change access, enter only
                    ' In the same example, a change request (bRead 0) fails because 5 < 7. It
                    ' returns False with message 289.
                    If nCountUser >= nCountWrite Then
                        bAccess = True
                    Else
                        sRetMessage = c_Mess.ShowMessage(289) ' Entry allowed but without changing data
                    End If
                End If
            End If
            ' ------------------------------------------------------- SHOWS MESSAGE TO USER IF NO ACCESS RIGHTS TO FUNCTION

            If sRetMessage <> "" Then
                Beep()
                MsgBox(sRetMessage, MsgBoxStyle.Information, g_sApptitle)

            End If

        Catch ex As Exception

        End Try

        ' A level too large for Short, or any query error, lands in the empty Catch. The function
        ' then returns bAccess as it stood.
        Return bAccess
    End Function
End Class
