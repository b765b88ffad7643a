' Turns a numeric message id into display text and fills in numbered placeholders from the strings
' the caller passes. ShowMessage first asks RetrieveMessage for an entry keyed by the id in the
' "Messages" section, read through profile.ReadProfileString. Only when F.Length reports zero
' length for that text does ShowMessage fall back to its built-in English table, which holds fixed
' ids plus two ranges offset by globalvars.nBase and globalvars.nBase2. The chosen text is then
' scanned for "$$$" markers; each marker is followed by one digit that picks a parameter. Apart
' from those two offsets, nothing is kept between calls, and errors are absorbed so a string is
' returned rather than an exception thrown.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' The module's members are shared program-wide and need no instance: ShowMessage is the public
''' entry point, and RetrieveMessage is the private lookup it calls first for every id.
''' </summary>
Module modMessages

    ''' <summary>
    ''' Builds the lookup key from the id and returns whatever the profile read gives back,
    ''' unchanged; it does not check the result, so ShowMessage decides whether the text is usable.
    ''' </summary>
    Private Function RetrieveMessage(ByVal nWhatIndex As Integer) As String
        ' If the profile read raises an error, execution moves on with sReturnValue never
        ' assigned, so the function returns Nothing instead of throwing, and ShowMessage carries
        ' on with that value.
        On Error Resume Next
        Dim sReturnValue As String
        Dim sSectionName As String
        ' Format with no style string renders the integer plainly with no padding, so id 57 gives
        ' key "MESS57" and id 3 gives "MESS3"; the variable holds the key within the section,
        ' while the section itself is the literal "Messages".
        sSectionName = "MESS" & Format(nWhatIndex)
        ' The third argument passed here is the string "1", produced by CStr(1); the returned text
        ' goes straight to the function result.
        sReturnValue = profile.ReadProfileString("Messages", sSectionName, CStr(1))
        RetrieveMessage = sReturnValue
    End Function

    ''' <summary>
    ''' Callers pass an id and zero or more strings; the strings fill the $$$n markers in the
    ''' message, and the expanded text is returned for display, with "" or partial text when no
    ''' message is found or an error is absorbed.
    ''' </summary>
    Public Function ShowMessage(ByVal nWhatMessage As Integer, ByVal ParamArray Parameter() As String) As String
        ' sTestMessage holds the chosen template, sOrigmessage the part of it not yet scanned,
        ' sFinalMessage the expanded output built so far, lCounter the position of the next
        ' marker, and lArgCountr the digit read after that marker.
        Dim sTestMessage As String
        Dim lCounter As Long
        Dim lArgCountr As Long
        Dim sFinalMessage As String
        Dim sOrigmessage As String

        ' Set before the Try, so the Return at the end always has a defined string, even when an
        ' exception is caught before any text is built.
        sFinalMessage = String.Empty
        Try
            ' A stored entry with any content overrides the built-in English text for the same id;
            ' the table below is reached only when the stored text has zero length.
            sTestMessage = RetrieveMessage(nWhatMessage)

            ' When nothing usable was stored, the id selects a hard-coded fallback text; this is
            ' the only place the built-in wording is used.
            If F.Length(sTestMessage) = 0 Then
                ' Cases are tested top to bottom and the first match wins. The literal ids 1 to
                ' 169 are checked before the nBase and nBase2 ranges, so if nBase + k or nBase2 +
                ' k equals one of those literals, the literal's text is used. An id that matches
                ' no case leaves sTestMessage as RetrieveMessage returned it.
                Select Case nWhatMessage
                    Case 1
                        sTestMessage = "Do you really want to delete the selected trial bookings?"
                    Case 2
                        sTestMessage = "Do you really want to transfer the selected trial bookings?"
                    Case 3
                        sTestMessage = "Please enter a valid Account Nr."
                    Case 4
                        sTestMessage = "The Debit and Credit Accounts are identical.  Please verify."
                    Case 5
                        sTestMessage = "The Debit and Credit Amounts are not balanced.  Please verify."
                    Case 6
                        sTestMessage = "Please set up the Accounting Information for this Company."
                    Case 7
                        sTestMessage = "Ending Application."
                    Case 8
                        sTestMessage = "Application is not yet set-up.  Please run Administration module first."
                    Case 9
                        sTestMessage = "File specified in the INI file may not be a valid Main Database."
                    Case 10
                        sTestMessage = "Company Database not found."
                    Case 11
                        sTestMessage = "Error during Table checking/creating."
                    Case 12
                        sTestMessage = "Error reading Company database."
                    Case 13
                        sTestMessage = "Select another company?"
                    Case 14
                        sTestMessage = "Select File to Edit."
                    Case 15
                        ' The text is assembled in two assignments; the first part ends with two
                        ' spaces, so the joined sentences are spaced like the single-line
                        ' messages.
                        sTestMessage = "Please create a company in the Adminstrator module."
                    Case 16
                        sTestMessage = "You are not allowed to Close the Current Year without closing the Previous Year first."
                    Case 17
                        sTestMessage = "Will now post trial entries to the G/L.  Please Confirm."
                    Case 18
                        sTestMessage = "Please book your Income/Loss to balance the Accounting Year."
                    Case 19
                        sTestMessage = "You may not have bookings for this year.  Won't close it."
                    Case 20
                        sTestMessage = "Error Reading G/L.  Please verify Booking Entries."
                    Case 21
                        sTestMessage = "This code has already been used.  Please select another."
                    Case 22
                        sTestMessage = "There are already bookings to this account."
                    Case 23
                        sTestMessage = "Please enter a valid Account."
                    Case 24
                        sTestMessage = "Please enter a description."
                    Case 25
                        sTestMessage = "Please enter a valid code."
                    Case 26
                        ' Ids 81 and 90 hold the same wording, as do 134 and 138, so either id
                        ' gives the same fallback text.
                        sTestMessage = "This Class contains Groups,  Please delete first these Groups."
                    Case 27
                        sTestMessage = "This Group contains Subgroups,  Please delete first these Subgroups."
                    Case 28
                        sTestMessage = "This Class contains Accounts,  Please delete first these Accounts."
                    Case 29
                        sTestMessage = "This Group contains Accounts,  Please delete first these Accounts."
                    Case 30
                        sTestMessage = "This Subgroup contains Accounts,  Please delete first the Accounts."
                    Case 31
                        sTestMessage = "Please enter a valid Group Code."
                    Case 32
                        sTestMessage = "Please enter a valid Type (1,2,3,4)."
                    Case 33
                        sTestMessage = "There is no Open Previous Year.  Could not change Working Year."
                    Case 34
                        sTestMessage = "Work on Previous Year?"
                    Case 35
                        sTestMessage = "Work on Current Year?"
                    Case 36
                        sTestMessage = "Please enter a value"
                    Case 37
                        sTestMessage = "Please enter a valid date."
                    Case 38
                        sTestMessage = "Please enter a Start Date which is before the End Date."
                    Case 39
                        sTestMessage = "Please enter a FROM Date which is before the TO Date."
                    Case 40
                        sTestMessage = "This Account allows not entries."
                    Case 41
                        sTestMessage = "This date is not within the Active Accounting Year."
                    Case 42
                        sTestMessage = "There are not Beginning Balances to book."
                    Case 43
                        sTestMessage = "Beginning Balances entered are not balanced.  Please verify."
                    Case 44
                        sTestMessage = "There are entries for this period which have not yet been booked.  Please book them first."
                    Case 45
                        sTestMessage = "You can not lock a period which has not yet ended."
                    Case 46
                        sTestMessage = "Please enter a Calendar Year which is between the Calendar Start and End Dates."
                    Case 47
                        sTestMessage = "Please enter a valid Period.  Limits:"
                    Case 48
                        sTestMessage = "The Language file is invalid.  Please call our Hotline."
                    Case 49
                        sTestMessage = "Error reading Report file.  Please check Report settings."
                    Case 50
                        sTestMessage = "Please enter the correct password."
                    Case 51
                        sTestMessage = "Password was invalid.  Company will not be opened.  Please select another."
                    Case 52
                        sTestMessage = "Are you sure that you want to delete the Current Accounting Year?"
                    ' "$$$1" is a placeholder, not literal text: ShowMessage(134, "SRV1") yields
                    ' "The Server name (SRV1) is invalid.  Please contact the Database
                    ' Administrator."
                    Case 53
                        sTestMessage = "Current Accounting Year deleted successfully."
                    Case 54
                        sTestMessage = "Delete Current Accounting Year?"
                    Case 55
                        sTestMessage = "Company Database is corrupted.  Attempt to repair database?"
                    ' With Parameter {"3024", "Not found"}, the loop gives "...main database.
                    ' (3024) - Not found"; if only "3024" is passed, the second marker becomes
                    ' "???".
                    Case 56
                        sTestMessage = "Company database could not be repaired.  Please call our Hotline."
                    Case 57
                        ' Markers need not appear in numeric order: each one picks its argument by
                        ' its own digit, so here the third argument is placed first in the text
                        ' and the first two follow in the brackets.
                        sTestMessage = "inntact Database is corrupted.  Attempt to repair database?"
                    Case 58
                        sTestMessage = "inntact Database could not be repaired.  Please call our Hotline."
                    Case 59
                        sTestMessage = "The program could not proceed with the selected operation.  "
                        sTestMessage = sTestMessage & "Another user or application may have locked out the operation."
                    Case 60
                        sTestMessage = "Error encountered while launching the report -- operation aborted."
                    ' vbCrLf puts the second sentence on its own line; with String operands, +
                    ' joins text the same way & does, and the path substituted for $$$1 stays in
                    ' the first line.
                    Case 61
                        sTestMessage = "Fatal error in inntact Database.  Please try running the Reorganize option in the "
                        sTestMessage = sTestMessage & "Administrator module.  If problem persists, please call our Hotline support."
                    Case 62
                        sTestMessage = "Error encountered during saving -- operation aborted."
                    Case 63
                        sTestMessage = "Automatic booking is implemented in INNTACT PRO."
                    Case 64
                        sTestMessage = "Error encountered during deleting -- operation aborted."
                    Case 65
                        sTestMessage = "The table needed by the report has not been properly created.  "
                        sTestMessage = sTestMessage & "The report may show unpredictable results."
                    Case 66
                        sTestMessage = "Error encountered while booking beginning balances."
                    Case 67
                        sTestMessage = "Error encountered while opening New Year."
                    Case 68
                        sTestMessage = "Since the temporary table was not properly created.  "
                        sTestMessage = sTestMessage & "This operation may show unpredictable results."
                    Case 69
                        sTestMessage = "Error encountered during recalculation.  The Company database may give incorrect results."
                    Case 70
                        sTestMessage = "Final booking was unsuccessful.  Please try again.  If you still have problems please call our Hotline support."
                    Case 71
                        sTestMessage = "Enter a percent which is higher then 0"
                    Case 72
                        sTestMessage = "Do you really want to delete this multirecord booking?"
                    Case 73
                        sTestMessage = "Do you really want to delete this record?"
                    Case 74
                        sTestMessage = "There is no filter available."
                    Case 75
                        sTestMessage = "There is no sortoption available."
                    Case 76
                        sTestMessage = "Please enter a correct sortorder."
                    Case 77
                        sTestMessage = "You can't have both Foreign Currency and autom. VAT Booking."
                    Case 78
                        sTestMessage = "You only can edit the first line if they are no other records."
                    Case 79
                        sTestMessage = "An error occured during creating records for depreciation."
                    Case 80
                        sTestMessage = "Enter first a valid Accountnumber."
                    Case 81
                        sTestMessage = "This is not a valid foreign currency code."
                    Case 82
                        sTestMessage = "An error occured during deleting Records."
                    Case 83
                        sTestMessage = "Please enter first the FC-Code."
                    Case 84
                        sTestMessage = "Also the Amount in Foreign Currency has to be balanced."
                    Case 85
                        sTestMessage = "Please enter a valid VAT Code."
                    Case 86
                        sTestMessage = "Start Balance"
                    Case 87
                        sTestMessage = "An error occured during appending records for autom. depreciation."
                    Case 88
                        sTestMessage = "Foreign currency code must be either the same or empty."
                    Case 89
                        sTestMessage = "You can not mix non FC-Account and FC-Account."
                    Case 90
                        sTestMessage = "This is not a valid foreign currency code."
                    Case 91
                        sTestMessage = "An Account can't allow Foreign Currency and have autom. VAT-Booking together."
                    Case 92
                        sTestMessage = "An error occured while saving."
                    Case 93
                        sTestMessage = "This exchange Rate exists already."
                    Case 94
                        sTestMessage = "Please enter a Curreny."
                    Case 95
                        sTestMessage = "Please enter a exchange Rate."
                    Case 96
                        sTestMessage = "Do you really want to remove fixed VAT flag?"
                    Case 97
                        sTestMessage = "No Booking Record could be created or create Table must be used."
                    Case 98
                        sTestMessage = "You only can change the current page, if you either select 'Show all records' or a 'Filter'."
                    Case 99
                        sTestMessage = "They're no depreciation records to be done."
                    Case 100
                        sTestMessage = "They're no translation records to be done."
                    Case 101
                        sTestMessage = "You can't edit a NON-Vat Record to a VAT-Record or vise versa."
                    Case 102
                        sTestMessage = "Do you want to get the current exchange rate?"
                    Case 103
                        sTestMessage = "Are you sure that you want to cancel the current split booking?"
                    Case 104
                        sTestMessage = "Please make sure that numeric fields of the source and destination files are linked"
                    Case 105
                        sTestMessage = "Operation may take a long time. Proceed?"
                    Case 106
                        sTestMessage = "Import process was successful."
                    Case 107
                        sTestMessage = "Export process was successful."
                    Case 108
                        sTestMessage = "Import process was not successful."
                    Case 109
                        sTestMessage = "Export process was not successful."
                    Case 110
                        sTestMessage = "Do you really want to close without saving?"
                    Case 111
                        sTestMessage = "This Licensenumber is invalid. Please contact our Hotline Nr. 555-01 99 for assistance."
                    Case 112
                        sTestMessage = "There are no Unbalanced Transactions to show."
                    Case 113
                        sTestMessage = "The database being opened is of an earlier format.  Convert it?"
                    Case 114
                        sTestMessage = "The MLG003 Table could not be converted.  Another user might be using this table.  Kindly close the application.  and the other modules, and try to open this company again with this module."
                    Case 115
                        sTestMessage = "Please select a parent for this record."
                    Case 116
                        sTestMessage = "Please enter a valid Cost Center."
                    Case 117
                        sTestMessage = "Please enter a valid Cost Object."
                    Case 118
                        sTestMessage = "There was an error encountered while changing the database structure.  The application might not behave correctly if you go on in using it."
                    Case 119
                        sTestMessage = "Error encountered while changing the database structure. Kindly call Northwind Support at Hotline 111, and tell them the following details."
                    ' Not every entry is a sentence: ids 120 to 128 and 162 to 165 return single
                    ' words or short labels, which still pass through the same placeholder
                    ' expansion.
                    Case 120
                        sTestMessage = "Adding field"
                    Case 121
                        sTestMessage = "Deleting field"
                    Case 122
                        sTestMessage = "Updating field"
                    Case 123
                        sTestMessage = "Adding index"
                    Case 124
                        sTestMessage = "Deleting index"
                    Case 125
                        sTestMessage = "Check routine"
                    Case 126
                        sTestMessage = "Operation"
                    Case 127
                        sTestMessage = "Table"
                    Case 128
                        sTestMessage = "Field"
                    Case 129
                        sTestMessage = "Unbalanced Vouchers exist.  Please check the report for details. "
                    Case 130
                        sTestMessage = "Modifications are not allowed on this company because a Trustee export has been done upon it."
                    Case 131
                        sTestMessage = "The account may not be deleted because it is in use by another module."
                    Case 132
                        sTestMessage = "Data types fo both fields do not match. Please verify."
                    Case 133
                        sTestMessage = "A link has already been made."
                    Case 134
                        sTestMessage = "The Server name ($$$1) is invalid.  Please contact the Database Administrator."
                    Case 135
                        sTestMessage = "You are not allowed to log-in to the SQL Server."
                    Case 136
                        sTestMessage = "Please enter a valid Login Name/Password."
                    Case 137
                        sTestMessage = "You tried logging in 3 times already."
                    Case 138
                        sTestMessage = "The Server name ($$$1) is invalid.  Please contact the Database Administrator."
                    Case 139
                        sTestMessage = "The inntact Catalog ($$$1) is not found. Please contact the Database Administrator."
                    Case 140
                        sTestMessage = "An error occurred while opening tables from the main database.  ($$$1) - $$$2"
                    Case 141
                        sTestMessage = "An error occurred while opening tables from the inntact main Catalog.  Please contact the Database" & _
                        " Administrator.  ($$$1) - $$$2"
                    Case 142
                        sTestMessage = "The Catalog for the selected company ($$$1) is not found.  Please contact the Database Administrator."
                    Case 143
                        sTestMessage = "An error occurred while opening the Company Catatalog:$$$3.  Please contact the Database Administrator." & _
                        "  ($$$1) - $$$2"
                    Case 144
                        sTestMessage = "An error occurred while opening tables from the company database. ($$$1) - $$$2"
                    Case 145
                        sTestMessage = "An error occurred while opening tables from the company Catalog ($$$3)." & _
                        "  Please contact the Database Administrator. ($$$1) - $$$2"
                    Case 146
                        sTestMessage = "Application is still active. Quit this application before quitting Windows."
                    Case 147
                        sTestMessage = "This date is not within the Previous Accounting Year."
                    Case 148
                        sTestMessage = "There is no defined DB2 UDB Server. Please contact the Database Administrator"
                    Case 149
                        sTestMessage = "There is no defined DB2 Inntact Database. Please contact the Database Administrator"
                    Case 150
                        sTestMessage = "The Catalog ($$$1) can't be accessed by this application." & _
                        "  Please contact the Database Administrator. ($$$2) - $$$3."
                    Case 151
                        sTestMessage = "The temporary database cannot be created on $$$1. "
                        sTestMessage = sTestMessage + vbCrLf + _
                        "Please select another path that you can be sure that the temporary database can be created. "
                    Case 152
                        sTestMessage = "Could not create temporary database. There will be errors for functions that uses temporary database."
                    Case 153
                        sTestMessage = "Do you want to save current record?"
                    Case 154
                        sTestMessage = "Please select a Report File for this Report."
                    Case 155
                        sTestMessage = "Please enter the name of this report."
                    Case 156
                        sTestMessage = "The name that you are using is already existing.  Please enter another."
                    Case 157
                        sTestMessage = "Printing VAT Statement Swiss format..."
                    Case 158
                        sTestMessage = "There are no records to print."
                    Case 159
                        sTestMessage = "A valid Cost Center is required for this account."
                    Case 160
                        sTestMessage = "A valid Cost Object is required for this account."
                    Case 161
                        sTestMessage = "Please enter a valid date. Booking Date or Voucher Date should not greater than Current Date"
                    Case 162
                        sTestMessage = "Week"
                    Case 163
                        sTestMessage = "Month"
                    Case 164
                        sTestMessage = "Quarterly"
                    Case 165
                        sTestMessage = "Semester"
                    Case 166
                        sTestMessage = "Please enter a valid date. Valid Until Date should not greater than Valid From Date"
                    Case 167
                        sTestMessage = "Please enter a amount."
                    Case 168
                        sTestMessage = "Please select Periodicity"
                    Case 169
                        sTestMessage = "Please enter a valid entry. TO entry should not greater than FROM entry"
                    ' These ids are computed from globalvars.nBase on every call, so which numbers
                    ' reach these texts depends on that value at the time of the call; several
                    ' repeat wording found under literal ids, e.g. nBase + 9 and id 10.
                    Case globalvars.nBase + 1
                        sTestMessage = "Please enter the correct password."
                    Case globalvars.nBase + 2
                        sTestMessage = "Access denied!"
                    Case globalvars.nBase + 3
                        sTestMessage = "You gave a wrong password three times!"
                    Case globalvars.nBase + 4
                        sTestMessage = "You gave a wrong user name three times!"
                    Case globalvars.nBase + 5
                        sTestMessage = "Logged in User has no access rights to the default company."
                    Case globalvars.nBase + 6
                        sTestMessage = "Logged in User has no access rights to the selected company."
                    Case globalvars.nBase + 7
                        sTestMessage = "Please enter a valid user name."
                    Case globalvars.nBase + 8
                        sTestMessage = "Could not open database."
                    Case globalvars.nBase + 9
                        sTestMessage = "Company Database not found."
                    Case globalvars.nBase + 10
                        sTestMessage = "Error during Table checking/creating."
                    Case globalvars.nBase + 11
                        sTestMessage = "Error reading Company database."
                    Case globalvars.nBase + 12
                        sTestMessage = "Select another company?"
                    Case globalvars.nBase + 13
                        sTestMessage = "Please create a company in the Adminstrator Module."
                    Case globalvars.nBase + 14
                        sTestMessage = "Password was invalid.  Company will not be opened.  Please select another."
                    Case globalvars.nBase + 15
                        sTestMessage = "Default company no longer extists."
                        ' Appends a line break and a question to the first sentence, so this id
                        ' yields a two-line message.
                        sTestMessage = sTestMessage + vbCrLf + "Do you want to remove pointer for this default company?"
                    Case globalvars.nBase + 16
                        sTestMessage = "The language file is invalid. Please call our Hotline Nr. 555'01'99."
                    Case globalvars.nBase + 17
                        sTestMessage = "Will try to use the previous or default language file."
                    ' The second range is offset by globalvars.nBase2 and follows the same rules
                    ' as the nBase range: it is read at call time, and a literal case that matches
                    ' first takes priority.
                    Case globalvars.nBase2 + 1
                        sTestMessage = "Current User does not have access rights to this module."
                    Case globalvars.nBase2 + 2
                        sTestMessage = "Current process has not been registered. Please check in the Administrator module."
                    Case globalvars.nBase2 + 3
                        sTestMessage = "Current user does not have read access right to chosen process."
                    Case globalvars.nBase2 + 4
                        sTestMessage = "Current user does not have write access right to chosen process."
                    Case globalvars.nBase2 + 5
                        sTestMessage = "Another user is locking the entire table."
                    Case globalvars.nBase2 + 6
                        sTestMessage = "Another user is adding a new record."
                    Case globalvars.nBase2 + 7
                        sTestMessage = "Another user is editing this record."
                    Case globalvars.nBase2 + 8
                        sTestMessage = "Could not lock table.  Another User is using it."
                End Select
            End If

            ' The template is copied so that sOrigmessage can be consumed piece by piece in the
            ' loop while sTestMessage keeps the unexpanded text.
            sOrigmessage = sTestMessage
            sFinalMessage = ""
            ' InStr returns the 1-based position of the first marker, or 0 when none is found; for
            ' a Nothing template (no stored text and no matching case) it also returns 0, so the
            ' loop is skipped and the result is "". Option Compare Text applies to this search,
            ' which for "$" characters makes no difference.
            lCounter = InStr(sOrigmessage, "$$$")

            ' Each pass keeps this invariant: sFinalMessage is the fully expanded text of
            ' everything already consumed, sOrigmessage is the remaining template, and lCounter is
            ' the next marker's position in sOrigmessage, or 0 to stop.
            Do While lCounter <> 0
                ' Taking lCounter - 1 characters stops just before the first "$"; when the marker
                ' starts the text, lCounter is 1 and nothing is added.
                sFinalMessage = sFinalMessage & Left(sOrigmessage, lCounter - 1)   'get everything to the left of string
                ' Starting at lCounter + 3 skips the three "$" characters, so the remaining text
                ' begins with the argument digit.
                sOrigmessage = Mid(sOrigmessage, lCounter + 3)                     'get everything to the right of the delimiter
                ' Only one character is read, so only arguments 1 to 9 are reachable: "$$$12"
                ' inserts argument 1 followed by a literal "2". Option Strict Off lets this String
                ' go through CLng; a non-numeric character there throws and control jumps to the
                ' Catch.
                lArgCountr = CLng(Left(sOrigmessage, 1))                           'get leftmost digit (argument counter)
                sOrigmessage = Mid(sOrigmessage, 2)                                'get everything to the right of digit
                ' The next marker is looked for before the argument is appended, and only in the
                ' remaining template, so any "$$$" inside an argument's own text is copied as is
                ' and never expanded.
                lCounter = InStr(sOrigmessage, "$$$")
                ' With no parameters the ParamArray is an empty array whose UBound is -1, so every
                ' marker becomes "???". With two parameters UBound is 1: "$$$2" uses index 1,
                ' while "$$$3" needs index 2 > 1 and becomes "???". A "0" digit gives index -1,
                ' which passes this test, and the array access then throws into the Catch.
                If lArgCountr - 1 <= UBound(Parameter) Then                        'if you have a corresponding argument mapping correctly
                    sFinalMessage = sFinalMessage & Parameter(lArgCountr - 1)
                Else
                    sFinalMessage = sFinalMessage & "???"
                End If
            Loop
            ' Appends the text after the last marker, or the whole template when it had no
            ' markers, so no trailing text is lost.
            sFinalMessage = sFinalMessage & sOrigmessage
            sOrigmessage = ""
        Catch ex As Exception

        End Try


        ' The empty Catch drops any exception from the Try, and this line then returns what
        ' sFinalMessage held at that moment: "" if the failure came before the loop, or the text
        ' expanded up to the failing marker.
        Return sFinalMessage
    End Function
End Module
