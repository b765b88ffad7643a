' Turns a numeric database error code into user-facing text and a dialog type, shows the text in a
' message box and reduces the pressed button to 1, 2 or 3. ShowErrors drives the path. It hands
' the error to GetErrorMess, which first sends the marker code 3000 to GetJet2Errors. That step
' pulls a number out of parentheses in the message and remaps it. GetErrorMess then picks built-in
' text by code and lets an external error file replace that text and set the type. ShowErrors then
' supplies a default type when none is set, and glShowMessages shows the box. The file is read
' only when the shared flag g_bErrFileOK is set, from the path in g_sErrFileName. Each method
' swallows its own exceptions with an empty Catch, and Option Compare Text makes plain string
' comparisons here ignore case.
Option Compare Text

''' <summary>
''' The two functions return values on one scale: 1 for the go-ahead button (OK, Retry, Yes), 2 for
''' a neutral result (Ignore, No, or a box offering only OK) and 3 for Cancel or Abort.
''' </summary>
Module modJet_Errors

    ' ********************************************************************************
    '   OBJECTIVES  :   ShowErrors shows all errors
    '   PARAMETERS  :   utErrorStruct
    '   NOTES       :   Also searches errors database if eError specified
    ' ********************************************************************************
    Public Function ShowErrors(ByVal utErr As modGLDeclares.ErrorStruct) As Short
        ' Returns whatever glShowMessages returns. If anything throws before the final assignment,
        ' the empty Catch leaves the Short return at its default of 0, the same value
        ' glShowMessages gives when it fails inside.
        Try
            Dim n_Ret As Short

            n_Ret = 2
            ' GetErrorMess is given utErr to build the message text and, when the error file has a
            ' type key for the code, a dialog type in nType.
            GetErrorMess(utErr)

            ' A type of 0 means none was chosen, and only then is a default picked here. A type
            ' already set by the caller or read from the error file is left alone.
            If utErr.nType = 0 Then
                ' The listed codes get type 5, the Retry/Cancel box. -8194 and -1209 are the two
                ' numbers GetJet2Errors keeps negative with its own text, and 3049, 3261 and 3262
                ' are the corrupt-database and locked-table entries. Example: code 3261 with nType
                ' 0 becomes type 5, so pressing Retry makes ShowErrors return 1 and Cancel makes
                ' it return 3.
                Select Case utErr.nErrorCode
                    'JET ERRORS
                    Case 3261, 3262, 3049, -8194, -1209
                        utErr.nType = 5
                    Case Else
                        ' Every other code falls back to type 1, the box with only an OK button,
                        ' whose result is always 2.
                        utErr.nType = 1
                End Select
            End If

            ' An internal failure in glShowMessages arrives here as 0 and is passed through
            ' unchanged.
            n_Ret = glShowMessages(utErr)
            ShowErrors = n_Ret

        Catch ex As Exception
        End Try

    End Function

    ' ********************************************************************************
    '   OBJECTIVES  :   glShowMessages shows message made up from errmess database file
    '                     or specified system error, and diplay a MessageBox for 4 level error
    '                     Information - OK (MsgBox information)
    '                     Question    - Ok, Cancel (MsgBox question)
    '                     Warning     - Abort, Retr, Ignore (MsgBox warning)
    '                     Error       - Yes, No, Cancel (MsgBox error)
    '   RETURNS     : n RESPONSE from msgbox, 0 if error
    ' ********************************************************************************
    Public Function glShowMessages(ByVal utErr As modGLDeclares.ErrorStruct) As Short
        ' Maps nType to a button set and icon, shows sErrorMess, and folds the pressed button into
        ' 1, 2 or 3. n_Ret starts at 2, so type 1 returns 2. A type outside 1 to 5, such as 0 or
        ' 6, shows no box at all and also returns 2. If MsgBox or anything else throws, the empty
        ' Catch skips the final assignment and the function returns 0.
        Try
            Dim Resp As MsgBoxResult
            Dim nType As Short
            Dim Message As String
            Dim n_Ret As Short

            nType = utErr.nType
            ' Only sErrorMess is displayed, with an empty string passed as the title. The error
            ' number is visible to the user only if the message text itself contains it.
            Message = utErr.sErrorMess
            n_Ret = 2

            Select Case nType
                Case 1 '  Information (okonly)
                    ' Exclamation is 48. Only OK is offered, so n_Ret stays 2.
                    Resp = MsgBox(Message, MsgBoxStyle.Exclamation, "")
                Case 2 ' Question (OKCANCEL)
                    ' The icon flag is Question (32). The box style here is 1 + 32 = 33.
                    Resp = MsgBox(Message, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "")
                    ' Closing this box with Esc also reports Cancel, so it yields 3 just like the
                    ' Cancel button.
                    Select Case Resp
                        Case MsgBoxResult.Ok
                            n_Ret = 1
                        Case MsgBoxResult.Cancel
                            n_Ret = 3
                    End Select
                Case 3 ' Warning (ABORTRETRYIGNORE)
                    ' AbortRetryIgnore (2) plus Exclamation (48) gives 50.
                    Resp = MsgBox(Message, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Exclamation, "")
                    ' Retry maps to 1 and Abort to 3 so that this box lines up with the OK/Cancel
                    ' scale. Ignore maps to 2, the same as the starting value.
                    Select Case Resp
                        Case MsgBoxResult.Abort
                            n_Ret = 3
                        Case MsgBoxResult.Retry
                            n_Ret = 1
                        Case MsgBoxResult.Ignore
                            n_Ret = 2
                    End Select
                Case 4 ' Error (YESNOCANCEL)
                    ' YesNoCancel (3) plus Critical (16) gives 19.
                    Resp = MsgBox(Message, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Critical, "")
                    ' Yes is the go-ahead (1), No the neutral answer (2) and Cancel the stop (3).
                    ' The order of these Case lines does not matter, since each button matches
                    ' exactly one.
                    Select Case Resp
                        Case MsgBoxResult.Yes
                            n_Ret = 1
                        Case MsgBoxResult.Cancel
                            n_Ret = 3
                        Case MsgBoxResult.No
                            n_Ret = 2
                    End Select
                Case 5 ' Warning (RETRYCANCEL)
                    ' OkCancel (1) Or YesNo (4) gives 5, which is the RetryCancel button set, so
                    ' this box offers Retry and Cancel. Exclamation adds 48,
                    ' giving 53 in all.
                    Resp = MsgBox(Message, MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "")
                    ' A Retry/Cancel box can only report Retry or Cancel, so on success n_Ret ends
                    ' as 1 or 3.
                    Select Case Resp
                        Case MsgBoxResult.Retry
                            n_Ret = 1
                        Case MsgBoxResult.Cancel
                            n_Ret = 3
                    End Select
            End Select
            glShowMessages = n_Ret

        Catch ex As Exception
        End Try

    End Function


    ' ********************************************************************************
    '   OBJECTIVES  : GetErrorMsg - reads errors from message system and ms-access
    '   PARAMETERS  :   ErrorStruct
    ' ********************************************************************************
    Public Sub GetErrorMess(ByVal utErrorStruct As modGLDeclares.ErrorStruct)
        ' Builds the user text for nErrorCode in stages. Code 3000 is first handed to
        ' GetJet2Errors, and a negative code stops here. Otherwise a built-in Select picks fixed
        ' text, which lines read from the error file may replace. Last, a type key in the same
        ' file may set nType. The chosen text is written to sErrorMess and the type to nType on
        ' the struct this Sub receives.
        Try

            ' n_Ret serves as the loop counter for the file keys and later as the parsed type.
            ' sMess holds each raw value read from the file, and sSave collects the lines accepted
            ' so far.
            Dim n_Ret, nErrorLine As Short
            Dim sMess, sMessage, sSection, sSave As String
            ' 3000 marks an error whose real number sits in parentheses inside the message.
            ' GetJet2Errors extracts and remaps that number before the table below is consulted.
            If utErrorStruct.nErrorCode = 3000 Then
                GetJet2Errors(utErrorStruct)
            End If
            ' A negative code skips the table, the file lines and the type key, so sErrorMess and
            ' nType stay as they are. This keeps the texts GetJet2Errors writes for -1209 and
            ' -8194, the two numbers it leaves negative.
            If utErrorStruct.nErrorCode < 0 Then Exit Sub

            ' Each Case builds a title line, a line saying what happened and a line saying what
            ' the user should do, joined by vbNewLine. The result lands in sMessage and may still
            ' be replaced by the error file below.
            Select Case utErrorStruct.nErrorCode
                ' The 600s come first, then 2420 to 2434, then the 3000s. Select Case tests in
                ' written order, but no value appears in two Cases, so the order only matters for
                ' reading.
                Case 607
                    sMessage = "Error: Database Not Open "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application could not open a database file. This can happen if the application or database has not been installed properly, or if a configuration option is not set correctly."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "If the application has just been installed, make sure that the installation was done properly. If you have been using the application for some time, check the network connection, file access permissions for the current user, and if the database file still exists."

                Case 616
                    sMessage = "Error: Cannot Append to Table "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application could not append data to the database table. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support and tell them that you encountered error number 616. "

                Case 617
                    sMessage = "Error: Cannot Append to Table "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application attempted to append records to a table in the database. It was unable to do so. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support, and tell them you encountered error number 617.  "

                Case 622
                    sMessage = "Error: Transaction Processing Not Supported "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Most databases support ""transaction processing,""but the database you are connected to does not."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. You may need an updated piece of software, or you may be connected to the wrong file.  "

                Case 623
                    sMessage = "Error: Name Not Found in Collection "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has referred to an object that is not part of the data collection (where the application thinks it should be). "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. You may need an updated piece of software, or you may be connected to the wrong file."

                Case 625
                    sMessage = "Error: Unsupported Data Type"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The database does not support the data type that the application tried to store."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. You may need a new piece of software, a new database file, or you may be connected to the wrong file."

                Case 626
                    sMessage = "Error: Can't Move Past EOF"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application referred to a record that is past the end of the file."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support RIGHT NOW. This error message can be an indication of a damaged database file--a serious problem. Write down what record you were working on, and what anybody else using the system was doing. Do not continue working with the application."

                Case 627
                    sMessage = "Error: Dynaset Is Not Updateable"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "A program error has happened--the application tried to update a record in a database that could not be edited."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 627."

                Case 630
                    sMessage = "Error: Read Only Property"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application tried to change the value of a program property that is set to read-only."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 630."

                Case 632
                    sMessage = "Error: Update Without Edit or AddNew"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to update a record--but has not yet created the record or opened it for editing."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 632."

                ' 3266 shares this text, so its closing line still cites 633 rather than the
                ' incoming code.
                Case 633, 3266
                    sMessage = "Error: Tried to Append to TableDefs Collection"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application tried to append (add) a record to a table structure--rather than the table itself."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 633."

                Case 634
                    sMessage = "Error: Incorrect Use of Field Property"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to use a database value incorrectly."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support, and tell them you have encountered error number 634. You may need new program files or an updated database."

                Case 635
                    sMessage = "Error: Cannot Set Object Property "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application attempted to set a database property--but the database table is currently in use."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 635. You may need updated program files."

                Case 638
                    sMessage = "Error: Data Not Opened Yet"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application attempted to read data from a table (actually a dynaset) that has not been opened."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 638. You may been updated program files."

                Case 639
                    sMessage = "Error: Incorrect Field Size"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to write data to the database--and the field size in the database won't support the size of the variable being written."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check the data value--you may have accidentally entered a number that is too big. If you continue to get an error message, contact tech support and tell them you have encountered error number 639."

                Case 643
                    sMessage = "Error: Property Not Found"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to read or change a program property--but the property is not there."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--you may need updated program files. Tell them you encountered error number 643."

                Case 646
                    sMessage = "Error: GetChunk Failed "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application tried to read a portion of a file--but the size of the portion, or where it began, (or both) was incorrect."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support RIGHT NOW. This is usually an indication of a problem with a file. Tell them that you have encountered error number 646."

                Case 648
                    sMessage = "Error: VBDB300.DLL Not Found"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application requires a file named VBDB300.DLL. The file could not be located on your system."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to be sure that VBDB300.DLL is installed in your file PATH, your \WINDOWS\SYSTEM directory, or in the same directory as the application EXE file."

                ' The range is inclusive and covers 2420, 2421 and 2422. The closing line inserts
                ' the actual code through Format, so 2421 ends with "error number 2421."
                Case 2420 To 2422
                    sMessage = "Error: Syntax Error"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has referred to a number, date, or string incorrectly."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number " & Format(utErrorStruct.nErrorCode) & "."

                ' Same title as the range above, but 2431 to 2434 get a different second line.
                ' Format again puts the real code into the text.
                Case 2431 To 2434
                    sMessage = "Error: Syntax Error"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application contains an error in the program code that has halted the program."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number " & Format(utErrorStruct.nErrorCode) & "."

                Case 3005
                    sMessage = "Error: Invalid Database Name "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to access a database--but cannot find a database with that name."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--you will probably need updated program files."

                Case 3006
                    sMessage = "Problem: The Database Is Exclusively Locked"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application cannot open the database--it is presently locked by another user or application."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Someone may be editing the database file directly, or there may be a problem in the program code. Check to see if anyone else is using the database (whether with an application or with a database editor). If no one is, contact tech support."

                Case 3007
                    sMessage = "Error: Could Not Open Database"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application was unable to open a database file."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to see if someone else is using the database. If no one is, contact tech support and tell them you have encountered error number 3007."

                ' 3189 shares the 3008 text, which tells the user to wait and retry instead of
                ' quoting a number.
                Case 3008, 3189
                    sMessage = "Error: Table Exclusively Locked "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has been prevented from opening a database table. Someone else is using it. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Wait a moment or two and try again. Chances are that the table is only locked momentarily."

                Case 3009
                    sMessage = "Error: Table Could Not Be Locked"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application tried to lock a table in the database, and could not."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Someone else is presently using the same table. Wait a moment and try again. If you still get this message, contact tech support."

                Case 3011
                    sMessage = "Error: Cannot Find Object"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to find a particular database object, and cannot."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3011. You may need an updated database file."

                Case 3014
                    sMessage = "Error: Couldn't Open Any More Tables "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to open a database table, but cannot."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. You may have to adjust entries in your CONFIG.SYS file (not likely) or there is a program flaw. Tell them you encountered error number 3014."

                Case 3015
                    sMessage = "Error: Use of Invalid Index"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application tried to use a database index that doesn't exist."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--this is most likely a case of having a program file that is more current that the database file you're using. Tell them you have encountered error number 3015."

                Case 3016
                    sMessage = "Error: Field Won't Fit in Record"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to copy the contents of a database record, and the record won't fit."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3016. You may need new programs files or an updated database."

                Case 3017
                    sMessage = "Error: Field Length Too Long "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to define a text field that is longer than 255 characters."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3017."

                Case 3018
                    sMessage = "Error: Cannot Find Field "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to access a field--but cannot find it."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3018."

                Case 3019
                    sMessage = "Error: Must Have a Current Index "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application requires a current index."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3019."

                Case 3020
                    sMessage = "Error: Update Without Add or Edit"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has encountered an error updating a database table."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. You will probably need to get updated program files."

                Case 3021
                    sMessage = "Error: No Current Record"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application is looking for a record, and has encountered difficulty."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3021."

                Case 3022
                    sMessage = "Error: Duplicate Key"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to write data to a field--but an identical record exists."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Are you entering a duplicate record? Check your work to be sure that you're not trying to add records that already exist. If necessary, contact tech support and tell them you have encountered error number 3022."

                Case 3023
                    sMessage = "Error: Add or Edit Already Used "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has attempted to open a database record--but the record is already open."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Do NOT continue entering records. "

                Case 3024
                    sMessage = "Error: Could Not Find a Field "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application is looking for a field in the database that is not there. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error 3024. Do not continue entering data. "

                Case 3025
                    sMessage = "Error: Cannot Open Files "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application cannot open any more files--as a result, it has stopped. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support and tell them you have encountered error 3025. You will probably need to increase the ""FILES="" statement in your CONFIG.SYS file, but check with tech support first. "

                Case 3026
                    sMessage = "Error: Not Enough Space Free on Disk "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application cannot write data to the disk drive, because it is full.  "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Use File Manager to remove unused files from your disk drive. If you do not know which files are safe to remove, check with your LAN administrator or contact tech support."

                Case 3027
                    sMessage = "Error: Cannot Update Read Only Database"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application is trying to write data to a read-only database."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3027."

                Case 3028
                    sMessage = "Error: Cannot Open SYSTEM.MDA"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application requires the presence of a file named SYSTEM.MDA. The application cannot open it, probably because it cannot find it."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to be sure that any network connections are still valid, and that the SYSTEM.MDA file is visible on your system. If the problem reoccurs, contact tech support and tell them you have error number 3028."

                Case 3029
                    sMessage = "Error: Not a Valid Account Name or Password"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has attempted to attach to the network, but the account name or password was not accepted."
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact your LAN administrator to be sure that you are using the correct name and password. Then try again. "

                Case 3030
                    sMessage = "Error: Invalid Account Name "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has attempted to attach to the network, but the account name given is not valid. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact your LAN administrator to get the correct name to use."

                Case 3031
                    sMessage = "Error: Invalid Password"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has attempted to attach to the network, but the password given is not valid. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Try re-entering the password. If it still doesn't work, contact your LAN administrator."

                Case 3032
                    sMessage = "Error: Can't Delete Account"
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has attempted to delete a network account. It cannot do so. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "In all likelihood the account could not be deleted because somebody is presently using it. Contact your LAN administrator. "

                Case 3033
                    sMessage = "Error: Permission Error "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application tried to read or write data from a directory or file to which you do not have appropriate rights. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact your LAN administrator for permission to use the file, or contact tech support. "

                Case 3034
                    sMessage = "Error: Transaction Ended--But Not Begun "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application attempted to save a database entry--but never began one. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--do NOT continue data entry. "

                Case 3036
                    sMessage = "Error: Database Has Reached Maximum Size "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "One of your database files has reached the maximum possible size for that type of file. You cannot add any more information to the file. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Depending on the database format, you may be able to compact the file to gain more space. You should, however, contact tech support. "

                Case 3037
                    sMessage = "Error: Can't Open Any More Tables or Queries "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has tried to open more tables or queries than is permitted. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support, and tell them you have encountered error number 3037. Do NOT continue data entry. "

                Case 3040
                    sMessage = "Error: Disk I/O Error "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "An error was encountered while attempting to access your hard disk drive. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support immediately. Do NOT continue data entry. Tell them you have encountered error number 3040. "

                Case 3041
                    sMessage = "Error: Incompatible Database Version "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application cannot open a database file--the file is the wrong version. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check your startup information--the application may be opening the wrong file. Check to be sure that your data files are correctly installed. If this error persists, contact tech support. "

                Case 3042
                    sMessage = "Error: Out of DOS File Handles "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your computer system needs to have a change made to your CONFIG.SYS file. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Change the ""FILES="" line in your CONFIG.SYS file to 40 or more. If you have never edited CONFIG.SYS, contact your LAN administrator or call tech support. "

                Case 3043
                    sMessage = "Error: Disk or Network Error "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has attempted to access files on your hard drive, or on the network, and could not. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "If you are using a Local Area Network, attempt to re-connect to the LAN. Contact your LAN Adminstrator for help and more instructions. "

                Case 3045
                    sMessage = "Error: File in Use "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application cannot open a file--another user or application is using it. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support and tell them you have encountered error number 3045.  "

                ' Six codes share this text. Its closing line formats the incoming code, so 3218
                ' ends with "error number 3218."
                Case 3046, 3158, 3186, 3202, 3218, 3260
                    sMessage = "Error: Record Locked "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application is trying to read or write information--but another user has that part of the database locked. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Try continuing--the problem may not happen again. If this error continues, contact tech support and tell them you have encountered error number " & Format(utErrorStruct.nErrorCode) & "."

                Case 3051
                    sMessage = "Error: Could Not Open File "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application tried to open a file, and could not. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--tell them you have encountered error number 3051. Do NOT continue data entry. "

                Case 3052
                    sMessage = "Error: DOS File Sharing Locks "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your computer system doesn't have the SHARE lock count set high enough. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Change the SHARE line in your AUTOEXEC.BAT file. It should be set to 500 locks or higher. "

                Case 3054
                    sMessage = "Error: Too Many Memo or Long Binary Fields "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your database file format does not support all the fields defined by your application. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them you have encountered error number 3054. They will need to revise the application or change your database file format. "

                Case 3056
                    sMessage = "Error: Cannot Repair Database "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application attempted to repair the database, and could not. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--stop ALL data entry immediately! "

                Case 3058
                    sMessage = "Error: Null Value in Index "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to save a value that has not been entered. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to be sure that you have all the fields filled in. Contact tech support, and tell them you have encountered error number 3058. "

                Case 3059
                    sMessage = "Error: Operation Cancelled "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "You cancelled an operation that was in progress. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Cancelling the action may have undesireable results. Contact tech support, and tell them what happened. Do not continue data entry until you have talked with them. "

                Case 3071
                    sMessage = "Error: Can't Evaluate Expression "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application could not correctly express the search you described. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Try the search again. If you still need help, check the program documentation, and contact tech support. "

                Case 3160
                    sMessage = "Error: Table Not Open "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application has tried to access a data table that has not been opened. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--tell them you have encountered error number 3160. "

                Case 3161
                    sMessage = "Error: Cannot Decrypt File "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application stores data in encrypted form--the application could not decrypt the data it needs. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to be sure that you have the correct version of the database file installed. If you do, contact tech support immediately."

                Case 3167
                    sMessage = "Error: Record Deleted "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application attempted to access a database record, but the record has already been deleted. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "If possible, use another means to determine that the record is not there. If it is (so this message is mistaken) contact tech support. "

                Case 3183
                    sMessage = "Error: Not Enough Space on Temporary Disk "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The program needs to use your temporary disk--but there is not enough space free. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check to see if you have other programs using the temporary disk (such as print caching software). Remove those programs, or check with tech support. "

                Case 3187
                    sMessage = "Error: Record Locked "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The record you need (or one nearby in the database) is currently locked. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Try repeating the action once or twice. If the problem persists, contact tech support. "

                Case 3188
                    sMessage = "Error: Record Locked "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The record you need (or one nearby in the database) is currently locked. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Try repeating the action once or twice. If the problem persists, contact tech support. "

                Case 3197
                    sMessage = "Data Has Changed "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The data record you are trying to change has been changed since you read it. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support--do not continue, or you will overwrite data that has been saved by another user. "

                Case 3198
                    sMessage = "Error: Not Enough Sessions "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The program uses a database that limits the number of sessions available. All sessions are in use. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check with your LAN administrator or tech support. All check with your co-workers--somebody may have a record open that could be closed. "

                Case 3200
                    sMessage = " "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & " "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & " "

                Case 3201
                    sMessage = "Error: Referential Integrity Violation "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has tried to add data to a detail table--but hasn't added a record header first. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Do NOT continue. Contact tech support. "

                ' 3211 and 3212 share one text that quotes no number and advises a short wait and
                ' retry.
                Case 3211, 3212
                    sMessage = "Error: Could Not Lock Table "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application needs to lock a table in the database--but someone else is using it. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Wait a second or two, and try again. If the problem persists, check with your co-workers to see if somebody has a record from the table in use--but might close it. "

                Case 3224
                    sMessage = "Error: Btrieve Data Dictionary Problem "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your database has a damaged data dictionary.  "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Stop what you are doing. Write down what you are presently doing, and what the other people in your workgroup are doing. Call tech support immediately. "

                Case 3225
                    sMessage = "Error: Deadlock in Btrieve Database "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "You have a record open that another user needs--and that user has a record open that you need.  "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Both of you are pretty well stuck. Write down what you're doing, and contact tech support. "

                ' 3226 and 3240 share this text, while 3239, which lies between them, has its own
                ' Case below.
                Case 3226, 3240
                    sMessage = "Error: Btrieve DLL Error "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "The application couldn't find the right Btrieve database DLL file.  "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Chances are you have recently installed another application that has installed a new DLL file. Check with tech support to see if you need an updated program file. "

                ' Covers the ten codes 3229 through 3238 inclusive. 3239 and 3240 are handled
                ' separately.
                Case 3229 To 3238
                    sMessage = "Error: ODBC Error "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application has encountered an error working with an ODBC database. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check your network connections, particularly connections to your database server. If they're OK, check with your LAN administrator or with tech support. "

                Case 3239
                    sMessage = "Error: Too Many Active Users "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application (probably the database) limits the number of users who can be logged on at a time. You're over the limit. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Check with your LAN adminstrator--and with your co-workers. There may be somebody who's still logged in that doesn't need to be. "

                Case 3270
                    sMessage = "Error: Property Not Found "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application tried to access a database feature that your database doesn't support. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them what you were doing in the program, and ask for an updated program file. "

                Case 3271
                    sMessage = "Error: Invalid Property Value "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Your application tried to change a value (probably in the database) that isn't the right type for the change that was attempted. "
                    sMessage = sMessage & vbNewLine
                    sMessage = sMessage & "Contact tech support. Tell them what you were doing in the program, and ask for an updated program file. "

                ' From here on the texts double vbNewLine to put a blank line between parts. 3049,
                ' 3261 and 3262 are also among the codes ShowErrors shows in the Retry/Cancel box.
                Case 3049
                    sMessage = "Error: Corrupted Database or File not a Database."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "The Application tried to open a Corrupted Database or a File that is not a valid Database."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "Please run the Reorganize option in the Administrator module, or call the mivelor Hotline if it won't work."

                Case 3050
                    sMessage = "Error: SHARE.EXE hasn't been loaded."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "The application needs to have SHARE.EXE loaded."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "Please modify your AUTOEXEC.BAT accordingly."

                ' 3261 and 3262 point the user at a reorganization that may be running. The
                ' Retry/Cancel box ShowErrors gives them lets the user wait and then answer Retry,
                ' which returns 1.
                Case 3261
                    sMessage = "Error: Table Exclusively Locked."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "The Application could not open a Table since it is exclusively locked by another user and/or Application."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "The Administrator module may be running in the Reorganization option, in which case you should exit the application now.  Otherwise contact the Hotline support."

                Case 3262
                    sMessage = "Error: Table in use."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "The Application could not use a Table exclusively since it is in use by another user and/or Application."
                    sMessage = sMessage & vbNewLine & vbNewLine
                    sMessage = sMessage & "Please try to see if the Administrator module is reorganizing the Database."

                ' A code with no Case keeps the incoming sErrorMess after the number. For example,
                ' code 3276 with text "x" becomes "Error 3276: x" followed by the contact
                ' paragraph. Format writes the number without a leading space, whereas Str puts a
                ' space before a positive number.
                Case Else
                    sMessage = "Error " & Format(utErrorStruct.nErrorCode) & ": " & utErrorStruct.sErrorMess
                    sMessage = sMessage & vbNewLine & "Contact tech support and tell them you have encountered Error Number " & Str(utErrorStruct.nErrorCode) & ". You should write down what you were doing when the error occured--the program function you were using, the record you were working with, and what you were doing. You should also write down what other users were doing at the same time."

            End Select

            ' When the error file is available, up to three lines keyed from the code replace the
            ' built-in text. They come from its Errors section, and for code 3022 the keys are
            ' 3022L1, 3022L2 and 3022L3.
            If modGLDeclares.globalVarsGL.g_bErrFileOK Then
                sMess = Space(256)
                sSave = ""

                ' Lines are taken in order 1, 2, 3, and a missing one is simply skipped. If only
                ' 3022L1 and 3022L3 exist, the result is those two lines joined by a blank line.
                For n_Ret = 1 To 3
                    ' Format gives the code with no padding, so code 3022 with n_Ret 2 yields the
                    ' key "3022L2". A negative code never gets here because of the earlier exit.
                    sSection = Format((utErrorStruct.nErrorCode)) & "L" & Format(n_Ret)
                    ' The text read goes into sMess and its length into nErrorLine. A length of 0
                    ' means the key gave nothing and that line is skipped.
                    sMess = modDeclares.profile.ReadProfileString("Errors", sSection, modDeclares.globalvars.g_sErrFileName)
                    nErrorLine = modDeclares.F.Length(sMess)

                    If nErrorLine > 0 Then
                        ' The first accepted line starts sSave, and each later one is preceded by
                        ' two vbNewLine so the parts are separated by an empty line.
                        If modDeclares.F.Length(sSave) > 0 Then
                            sSave = sSave & vbNewLine & vbNewLine & Left(sMess, nErrorLine)
                        Else
                            sSave = Left(sMess, nErrorLine)
                        End If
                    End If
                Next n_Ret

                ' Text found for the specific code wins over the built-in message. Otherwise the
                ' generic keys 0L1 to 0L3 are tried the same way.
                If modDeclares.F.Length(sSave) > 0 Then
                    sMessage = sSave
                Else
                    ' This loop mirrors the one above with the fixed prefix 0. It gives a
                    ' file-defined fallback text for any code that has no lines of its own.
                    For n_Ret = 1 To 3
                        sSection = "0L" & Format(n_Ret)
                        sMess = modDeclares.profile.ReadProfileString("Errors", sSection, modDeclares.globalvars.g_sErrFileName)
                        nErrorLine = modDeclares.F.Length(sMess)

                        If nErrorLine > 0 Then
                            If modDeclares.F.Length(sSave) > 0 Then
                                sSave = sSave & vbNewLine & vbNewLine & Left(sMess, nErrorLine)
                            Else
                                sSave = Left(sMess, nErrorLine)
                            End If
                        End If
                    Next
                    ' If neither the code's own keys nor the 0 keys gave text, the built-in
                    ' message chosen by the Select stays.
                    If modDeclares.F.Length(sSave) > 0 Then sMessage = sSave
                End If
            End If

            ' The message is stored before the type lookup, so a failure in that lookup still
            ' leaves the text set.
            utErrorStruct.sErrorMess = sMessage


            ' The type key is the code followed by T, such as 3022T. Its value selects the dialog
            ' glShowMessages will use.
            If modGLDeclares.globalVarsGL.g_bErrFileOK Then

                sMess = Space(256)

                sSection = Format(utErrorStruct.nErrorCode) & "T"

                sMess = modDeclares.profile.ReadProfileString("Errors", sSection, modDeclares.globalvars.g_sErrFileName)
                nErrorLine = modDeclares.F.Length(sMess)

                ' An absent or empty T key leaves nType as it was, often 0, the value ShowErrors
                ' treats as unset.
                If nErrorLine > 0 Then
                    ' Val reads only the leading number, so "3" gives 3 and text with no leading
                    ' digits gives 0.
                    n_Ret = Val(Left(sMess, nErrorLine))

                    ' Anything outside the five dialog types becomes 1, the OK-only box. A stored
                    ' 7 or 0 therefore turns into 1.
                    If n_Ret < 1 Or n_Ret > 5 Then n_Ret = 1

                    utErrorStruct.nType = n_Ret
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    ' ********************************************************************************
    '   OBJECTIVES  : GetJet2Errors gets the error message and number from Jet unknown errors
    '                 i.e. -8050, -8102 Jet errors, and sets Jet2Error number to pass error message
    ' ********************************************************************************
    Public Sub GetJet2Errors(ByVal utErrorStruct As modGLDeclares.ErrorStruct)
        ' Handles errors that arrive under marker code 3000 with the real database number in
        ' parentheses inside the message text. It parses that number and maps most of them to
        ' positive codes. For -1209 and -8194 it keeps the negative number and writes its own
        ' text. It then sets nErrorCode1 to 3000, replaces nErrorCode with the result and stores
        ' the message. A message without "(" leaves the struct untouched.
        Try

            Dim sMess As String
            Dim nPos1, nPos2, nErrCode As Short

            sMess = utErrorStruct.sErrorMess

            ' Only the first "(" and the first ")" are located. In "Unknown error (-8194)
            ' occurred", nPos1 is 15 and nPos2 is 21.
            nPos1 = InStr(sMess, "(", CompareMethod.Text)
            nPos2 = InStr(sMess, ")", CompareMethod.Text)
            ' If "(" is present but ")" is not, nPos2 is 0 and the length passed to Mid becomes
            ' -1. Mid then throws, and the empty Catch leaves the struct as it was.
            If nPos1 > 0 Then

                ' Mid starts just after "(" and takes nPos2 - 1 characters, which can run past
                ' ")". Val stops at the first character that cannot belong to a number, so in the
                ' example Mid gives "-8194) occurred" and Val gives -8194. A value outside the
                ' Short range makes the assignment throw, ending the Sub through the Catch.
                nErrCode = Val(Mid(sMess, nPos1 + 1, nPos2 - 1))
                ' nPos1 is reused to hold the parsed number for the Select. nErrCode keeps that
                ' number as the result unless a Case replaces it.
                nPos1 = nErrCode

                ' Most Cases swap the negative number for a positive code. For example, -8178
                ' becomes 627, which has its own text in GetErrorMess. -1010 becomes 3276, which
                ' has none there and would get the generic Case Else text.
                Select Case nPos1

                    '  ODBC error - object is either not fully populated, or not found or not correct data type
                    Case -1010
                        nErrCode = 3276


                        '  ODBC error - invalid argument
                    Case -1016
                        nErrCode = 3277


                        '  ODBC error - no more files are available to process transaction
                    Case -1029
                        nErrCode = 3278

                    Case -1030
                        nErrCode = 3279


                        '  ODBC error - the table or workspace is not available to process the command
                    Case -1046
                        nErrCode = 3280


                        '  ODBC error - database is inaccessible or not exclusive
                    Case -1051
                        nErrCode = 3281

                    Case -1066
                        nErrCode = 3206

                    ' -1209 keeps its negative number and gets this text instead. In GetErrorMess
                    ' a negative code stops before the table, and ShowErrors gives this code the
                    ' Retry/Cancel box.
                    Case -1209
                        sMess = "Error: Database may be corrupted."
                        sMess = sMess & vbNewLine & vbNewLine
                        sMess = sMess & "The Application detected a problem in the database which may cause unpredictable errors."
                        sMess = sMess & vbNewLine & vbNewLine
                        sMess = sMess & "Please run the Reorganized Option in the Administrator Module."

                        ' -1402 points to the Permission Denied error.
                    Case -1402
                        nErrCode = 3283


                        ' -1403 points to the Record Not Found error.
                    Case -1403
                        nErrCode = 3284

                    Case -1406
                        nErrCode = 3285


                        '  ODBC error - maximum number of files has been reached
                    Case -1513
                        nErrCode = 3287


                        '  ODBC error - table-id limit exceeded
                    Case -2030
                        nErrCode = 3299


                        '  Replaces VB message "unable to open more tables"
                    Case -3028
                        nErrCode = 3069


                    Case -3551
                        nErrCode = 3291

                    Case -3552
                        nErrCode = 3292


                        '  VB error - record not found error
                    Case -3554
                        nErrCode = 3294


                        '  ODBC error - read failed
                    Case -3555
                        nErrCode = 3295


                        '  ODBC error - the Jet component unexpectedly has zero references
                    Case -3556
                        nErrCode = 3296


                        '  VB message - read-only database or network permission denied
                    Case -8178
                        ' 627 selects the "Dynaset Is Not Updateable" text in GetErrorMess.
                        nErrCode = 627


                        '  VB message - btrieve error: 5 (permission error)
                    Case -8181
                        ' The mapped 3167 selects the "Record Deleted" text in GetErrorMess.
                        nErrCode = 3167


                    ' -8194 is handled like -1209: the number stays negative and this text is
                    ' kept. ShowErrors pairs the code with the Retry/Cancel box so the user can
                    ' try opening the database again.
                    Case -8194
                        sMess = "Error: Database Locked by another user/application."
                        sMess = sMess & vbNewLine & vbNewLine
                        sMess = sMess & "The application tried to open a database that have been locked by another User or Application."
                        sMess = sMess & vbNewLine & vbNewLine
                        sMess = sMess & "You can try to open the database again or call the Network administrator."

                    Case -8274
                        ' 3260 is one of the six codes that share the "Record Locked" text in
                        ' GetErrorMess.
                        nErrCode = 3260


                        '  VB message - required value for column not supplied
                    Case -30001
                        ' The -30001 to -30008 group maps onto codes in the 600s and 3270s. Of
                        ' those, 617, 623, 633, 634, 635, 3270 and 3271 have texts in
                        ' GetErrorMess, while 637 does not.
                        nErrCode = 617

                    Case -30002
                        nErrCode = 623


                        '  VB message - no current record
                    Case -30003
                        nErrCode = 633

                    Case -30004
                        nErrCode = 634

                    Case -30005
                        nErrCode = 635

                    Case -30006
                        nErrCode = 637

                    Case -30007
                        nErrCode = 3270

                    Case -30008
                        nErrCode = 3271

                        '  VB message - selected column from ODBC result set is not updatable
                    Case -30010
                        ' 3273, like 3069, 3206 and the codes from 3276 upward used above, has no
                        ' Case in GetErrorMess and would reach its Case Else.
                        nErrCode = 3273

                        '  ODBC error - the server supports only certain caseinsensitive collating sequences
                    Case -32020
                        nErrCode = 3298

                    Case Else
                        ' An unlisted number keeps its parsed value as the code but gets a generic
                        ' text. Format and Str here read the incoming nErrorCode, which is 3000
                        ' when called from GetErrorMess, so the text begins "Error 3000: ".
                        sMess = "Error " & Format(utErrorStruct.nErrorCode) & ": "
                        sMess = sMess & vbNewLine & "Contact tech support and tell them you have encountered Error Number " & Str(utErrorStruct.nErrorCode) & ". You should write down what you were doing when the error occured--the program function you were using, the record you were working with, and what you were doing. You should also write down what other users were doing at the same time."

                End Select

                ' nErrorCode1 records 3000, the marker this error came in under, while nErrorCode
                ' takes the parsed or mapped number.
                utErrorStruct.nErrorCode1 = 3000
                utErrorStruct.nErrorCode = nErrCode
                ' For mapped codes sMess still holds the incoming text, so sErrorMess gets the
                ' same message back. For -1209, -8194 and unlisted numbers it receives the new
                ' text.
                If sMess <> "" Then
                    utErrorStruct.sErrorMess = sMess
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub
End Module
