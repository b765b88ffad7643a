Partial Public Class Messages

    ''' <summary>
    ''' Returns the text for message number nWhat, with each $$$1 to $$$9 replaced by Parameter(0)
    ''' to Parameter(8). A non-empty entry in the language file takes precedence over the built-in
    ''' English text. When c_bLngFileOK is False the file is not read at all. The arguments are
    ''' inserted as they are and never checked, so any formatting of numbers or dates must be done
    ''' by the caller.
    ''' </summary>
    Public Function ShowMessage(ByVal nWhat As Integer, ByVal ParamArray Parameter() As String) As String
        ' Counter holds the digit read after each "$$$", from 1 to 9, and subtracting one turns it
        ' into a zero-based index into Parameter. It only has meaning inside the replacement loop.
        ' After the loop it still holds the index of the last marker handled.
        Dim Counter As Integer
        ' Code holds the 1-based position that InStr returns for the next "$$$" in the remaining
        ' template, or 0 when none is left. The Do While loop tests this value directly, so any
        ' nonzero position keeps the loop running and zero stops it.
        Dim Code As Integer
        ' Text must start empty. The test before the table relies on it when the language file is
        ' off or has no entry for this number.
        Dim Text As String ="", Output As String
        ' TempString is reused for three jobs in turn: the language file key such as "MESS214",
        ' then the value read for that key, and finally the shrinking remainder of the template
        ' while markers are replaced. Its content at any point depends on which of these stages
        ' the function has reached.
        Dim TempString As String= String.Empty

        '----------------------------------------------------------------------------
        'Purpose: Show the message, given the number. 
        '         - May contain a replaceable parameter denoted by '$$$1'
        '         - May contain up to x replaceable parameters denoted by '$$$1'
        '         - If the message is not in the message file, use hard-coded messages
        'Input  : The message number
        'Output : The message. If message is not found, return ""
        '----------------------------------------------------------------------------

        If c_bLngFileOK Then            'Load from file, in case file is OK
            Output = Space(256)
            ' Format with an empty style gives the plain number, so message 214 is looked up under
            ' the key "MESS214". Keys in a language file must use this form without leading zeros;
            ' "MESS0214" would never be found.
            TempString = "MESS" & Format(nWhat, "")
            ' Reads the key from section "Messages" of c_Messlang. The message number is the key
            ' shared by every language file. Giving a built-in text a new number therefore leaves
            ' the existing translations under the old key.
            TempString = c_INI.ReadProfileString("Messages", TempString, c_Messlang)
            ' Only a non-empty value replaces the default. A language file therefore cannot blank
            ' out a message, and a key it lacks falls through to the built-in English text.
            If TempString <> "" Then
                ' From here on Text is no longer empty, so the test that opens the built-in table
                ' is false and the whole Select Case is skipped, even for a number the table also
                ' knows. A value made only of spaces is not equal to "" and still wins over the
                ' English text, because this function does no trimming.
                Text = TempString
            End If
        End If

        ' Reached when the language file is off, lacks the key, or gives back an empty value.
        If Text = "" Then  'Hard-code messages here
            ' Select Case takes the first matching label, so a number entered twice would only
            ' ever return its first text. Listing order otherwise has no effect, which is why 7
            ' can come before 1. A number that matches no Case leaves Text empty, and the function
            ' then returns an empty string. Numbers are shared with callers and with the language
            ' files, so a number keeps its meaning once used.
            Select Case nWhat

                Case 7
                    Text = "Error encountered while deleting."

                Case 1
                    Text = "Error encountered while saving."

                ' Several numbers report a code or number already in use, each with its own
                ' wording: 2, 30, 105, 1089, 2283 and 2308. A number returns only its own text, so
                ' a caller picks the number whose wording fits its form rather than relying on one
                ' shared text.
                Case 2
                    Text = "The Code already exists.  Kindly select another."

                Case 3
                    Text = "Please enter a valid Code."

                Case 4
                    Text = "Please enter the first Description."

                Case 5
                    Text = "Please enter a valid date."

                ' Messages 6, 16, 32, 352 and 3690 are all delete confirmations with different
                ' wording. Each has its own language file key, so translating one leaves the
                ' others unchanged.
                Case 6
                    Text = "Do you really want to delete this Record?"

                Case 8
                    Text = "Report file not found."

                Case 9
                    Text = "Please enter a valid ID Nr."

                Case 10
                    Text = "Please enter a value in the TO text box which is before or equal to that in the FROM text box."

                Case 11
                    Text = "Please select a Report/Table to use."

                Case 12
                    Text = "Please select a Report Name with an existing Report File."

                ' The range 1 to 99 exists only in the wording. Nothing in this function checks a
                ' number of copies, and the caller decides when this text is shown.
                Case 13
                    Text = "Please enter a valid number of copies (1-99)."

                Case 14
                    Text = "The entered Code exceeds the maximum length. Kindly select another."

                Case 15
                    Text = "The entered Nr exceeds the maximum length. Kindly select another."

                Case 16
                    Text = "You are about to delete a Record. Are you sure you want to do it?"

                ' Messages 17, 176 and 277 are password refusals that differ in what will not be
                ' opened and in the closing phrase ("choose another one" or "select another").
                ' Each keeps its own number and key.
                Case 17
                    Text = "Password was invalid.  Company will not be opened.  Please choose another one."

                Case 18
                    Text = "Please enter a valid AHV Nr."

                Case 19
                    Text = "The year in the AHV Nr is not the same as the Employee's Birthday. Kindly check."

                Case 20
                    Text = "The Quarter and Days combination is not consistent with the Employee's Gender and/or Date of 1Birth.  Please check."

                Case 21
                    Text = "Please enter a valid date for the Employee's Birthdate."

                Case 22
                    Text = "Please Enter the Employee's AHV Nr."

                Case 23
                    Text = "Please enter the Employee's Birthdate."

                Case 24
                    Text = "Please enter the Employee's AHV Code."

                Case 25
                    Text = "Please enter the Employee's ALV Code."

                Case 26
                    Text = "Please enter the Employee's UVG Code."

                Case 27
                    Text = "Please select an address to assign to this employee."

                Case 28
                    Text = "Please select a valid address to assign to this employee."

                Case 29
                    Text = "Please enter a valid Employee ID"

                Case 30
                    Text = "Employee ID already exists.  Kindly select another."

                Case 31
                    Text = "Current employee has not been employed before, Do you want to add an employment record?"

                Case 32
                    Text = "Are you sure you want to delete this code?"

                Case 33
                    Text = "Invalid type. Kindly select another."

                Case 34
                    Text = "Current period is open. Would you like to close it?"

                Case 35
                    Text = "Do you want to save the current period?"

                Case 36
                    Text = "Current period must be closed before new period can be created. Proceed with closing?"

                Case 37
                    Text = "Employee is currently employed. Impossible to add new employment record."

                Case 38
                    Text = "Date of previous employment is later than Date Start. "

                Case 39
                    Text = "Date End is earlier than Date Start."

                Case 40
                    Text = "Please enter start date."

                Case 41
                    Text = "First day is greater than or equal to the second day.  Please rectify error before proceeding."

                Case 42
                    Text = "Please enter the correct password!"

                Case 43
                    Text = "Please enter a Report Type."

                Case 44
                    Text = "Do you want to save changes?"

                Case 45
                    Text = "Select List & Label File."

                Case 46
                    Text = "Kindly select the Report to Open."

                Case 47
                    Text = "Code does not exist.  Kindly select another."

                Case 48
                    Text = "Application is not yet set-up.  Kindly run the Administration module first."

                Case 49
                    Text = "The file specified in the INI file may not be a valid mivelor Main Database."

                Case 50
                    Text = "Company Database not found."

                Case 51
                    Text = "Company Database is corrupted.  Attempt to repair database?"

                Case 52
                    Text = "Company database could not be repaired.  Please call our Hotline Nr 555-0100."

                Case 53
                    Text = "Error during Table Checking/Creating."

                ' Same wording as 276, but each number can be translated separately in the
                ' language file.
                Case 54
                    Text = "Please define a Company in the Administrator module."

                Case 55
                    Text = "Code is currently used. Impossible to delete from the table!"

                Case 56
                    Text = "Would you like to save the labels you've changed?"

                Case 57
                    Text = "Code has been/is being used. Impossible to modify from the table!"

                Case 58
                    Text = "Please check the G/L module installation for this company.  Error reading table."

                Case 59
                    Text = "Ending Application."

                Case 60
                    Text = "The database being opened is of an earlier format. Convert it?"

                Case 61
                    Text = "There are no records to transfer to G/L."

                Case 62
                    Text = "Error encountered during Report launching."

                Case 63
                    Text = "Please enter a Booking Date which is within an open Accounting Year."

                Case 64
                    Text = "This employee has transaction history. He cannot be deleted from the table."

                Case 65
                    Text = "No employee is currently employed!"

                Case 66
                    Text = "Were the booking reports printed correctly?"

                Case 67
                    Text = "Please enter a valid G/L account."

                Case 68
                    Text = "Are you sure you want to change the current Salary Period?"

                ' "Close" is also the text of 1526, and "Open" follows at 70. Two numbers with the
                ' same English word can still be translated differently, because each is looked up
                ' under its own MESS key.
                Case 69
                    Text = "Close"

                Case 70
                    Text = "Open"

                Case 71
                    Text = "Are you sure you don't want to enter an account for this Salary Type?"

                Case 72
                    Text = "Current period is closed.  Would you like to open a new period?"

                Case 73
                    Text = "No salary type is defined for this employee. Please click buttons below to add."

                Case 74
                    Text = "No employee is employed in the new period!"

                Case 75
                    Text = "Please enter a valid number!"

                ' This text ends with a space and has no value after "equal to". Any code that
                ' completes it must append the value itself, since there is no $$$ marker here.
                ' Message 77 is built the same way.
                Case 76
                    Text = "AHV Code is equal to "

                Case 77
                    Text = "ALV Code must be equal to "

                Case 78
                    Text = "IPlease enter child's name."

                Case 79
                    Text = "Would you like to view the previous transactions?"

                Case 80
                    Text = "Transactions already are found.  Salary Types could not be imported."

                Case 81
                    Text = "There are no Salary Types on this Company."

                Case 82
                    Text = "There are no Salary Types to import."

                Case 83
                    Text = "The Source Salary Types table could not be opened."

                Case 84
                    Text = "Salary Types successfully imported"

                Case 85
                    Text = "Please enter a valid Account Nr. (VV-XXXXXX-P)"

                Case 86
                    Text = "The check digit is invalid.  Please re-enter Account Nr."

                Case 87
                    Text = "Please enter the Bank Account Nr."

                Case 88
                    Text = "A suspended Salary Wizard operation exists.  Try to resume?"

                Case 89
                    Text = "There are no Employees to pay for this Salary Period."

                ' The text ends with a colon and carries no marker, so the period it refers to has
                ' to be appended by the caller.
                Case 90
                    Text = "This is your salary for the period:"

                ' Message 91 states the consequence and 92 asks for confirmation. The pair 1061
                ' and 1062 uses the same two-part layout for invoices, and 1062 has the same
                ' wording as 92.
                Case 91
                    Text = "Going back to Step 1 will abandon the employees that have been selected so far."

                Case 92
                    Text = "Are you sure you want to do so?"

                Case 93
                    Text = "The Wizard could not continue since there are no Employees to pay."

                Case 94
                    Text = "You have to go back to Step 1"

                Case 95
                    Text = "Some Payment entries for the employee have changed.  Update the Employee record?"

                Case 96
                    Text = "Please check the list of Employees to pay since there may be an Employee that has no PC Account or Bank Information."

                Case 97
                    Text = "Please enter the correct Bank Information for the company at the Options form."

                Case 98
                    Text = "Please enter the correct PC Account for the company at the Options form."

                Case 99
                    Text = "Please enter the Company DTA ID at the Options form."

                Case 100
                    Text = "Please select the destination DTA file."

                Case 101
                    Text = "Please select a DTA File."

                Case 102
                    Text = "Error in Making the DTA file.  Please check the Payment List."

                Case 103
                    Text = "Please enter a Voucher Nr."

                Case 104
                    Text = "Please enter a booking text."

                Case 105
                    Text = "Voucher Nr is already used. Please select another."

                Case 106
                    Text = "Please select a value in the Month To which is later or equal to that in the Month From."

                Case 107
                    Text = "There are bad records found. Final booking is not possible.Please correct the errors first before booking."

                Case 108
                    Text = "AHV"

                Case 109
                    Text = "ALV"

                Case 110
                    Text = "Civil Status"

                Case 111
                    Text = "Employment Types"

                Case 112
                    Text = "Payment Types"

                Case 113
                    Text = "UVG"

                Case 114
                    Text = "BVG"

                Case 115
                    Text = "KK Codes"

                Case 116
                    Text = "KK Taggeld Codes"

                Case 117
                    Text = "Salary Types"

                Case 118
                    Text = "WithHolding Tax"

                Case 119
                    Text = "Gender"

                ' The text ends with a colon and no marker, so the payment it introduces has to
                ' follow it from outside. Message 139 has the same form.
                Case 120
                    Text = "Booking for payment:"

                ' Messages 121 to 125 are progress texts that end with "...". The same style
                ' appears in 142, 414 and 478.
                Case 121
                    Text = "Printing Employee Payslip(s)..."

                Case 122
                    Text = "Printing Salary Payment List..."

                Case 123
                    Text = "Printing Employee Reports..."

                Case 124
                    Text = "Printing Employee Information..."

                Case 125
                    Text = "Printing Table of Codes..."

                Case 126
                    Text = "Default"

                Case 127
                    Text = "There was an error encountered while changing the database structure.  The application might not behave correctly if you go on in using it."

                ' The text ends by promising details. Messages 129 to 132 are the labels "Check
                ' routine", "Operation", "Table" and "Field", and 133 to 137 name the field and
                ' index operations, so one structure error can be described with these pieces.
                Case 128
                    Text = "Error encountered while changing the database structure. Kindly call Contoso Ltd at Hotline 111, and tell them the following details."

                Case 129
                    Text = "Check routine"

                Case 130
                    Text = "Operation"

                Case 131
                    Text = "Table"

                Case 132
                    Text = "Field"

                Case 133
                    Text = "Adding Field"

                Case 134
                    Text = "Updating Field"

                Case 135
                    Text = "Deleting Field"

                Case 136
                    Text = "Adding Index"

                Case 137
                    Text = "Deleting Index"

                Case 138
                    Text = "Please select a valid Cost Center."

                Case 139
                    Text = "Book salary period:"

                Case 140
                    Text = "Please enter an employment history."

                Case 141
                    Text = "This vacation leave is already entered."

                Case 142
                    Text = "Printing Tax Statement..."

                ' Messages 143 to 175 are two-character codes returned as plain text: 1A to 1G,
                ' then 2A to 2J, then the letters continue from K to Z with the prefixes 3, 4 and
                ' 5. So 143 is "1A", 150 is "2A" and 175 is "5Z".
                Case 143
                    Text = "1A"

                Case 144
                    Text = "1B"

                Case 145
                    Text = "1C"

                Case 146
                    Text = "1D"

                Case 147
                    Text = "1E"

                Case 148
                    Text = "1F"

                Case 149
                    Text = "1G"

                Case 150
                    Text = "2A"

                Case 151
                    Text = "2B"

                Case 152
                    Text = "2C"

                Case 153
                    Text = "2D"

                Case 154
                    Text = "2E"

                Case 155
                    Text = "2F"

                Case 156
                    Text = "2G"

                Case 157
                    Text = "2H"

                Case 158
                    Text = "2I"

                Case 159
                    Text = "2J"

                ' From this number the letter does not restart at A. It continues from K after the
                ' 2J at 159, so 160 is "3K" and 164 is "4O".
                Case 160
                    Text = "3K"

                Case 161
                    Text = "3L"

                Case 162
                    Text = "3M"

                Case 163
                    Text = "3N"

                Case 164
                    Text = "4O"

                Case 165
                    Text = "4P"

                Case 166
                    Text = "4Q"

                Case 167
                    Text = "4R"

                Case 168
                    Text = "4S"

                Case 169
                    Text = "4T"

                Case 170
                    Text = "4U"

                Case 171
                    Text = "4V"

                Case 172
                    Text = "5W"

                Case 173
                    Text = "5X"

                Case 174
                    Text = "5Y"

                Case 175
                    Text = "5Z"

                Case 176
                    Text = "Password was invalid.  Salary Module will not be opened.  Please choose another one."

                Case 177
                    Text = "Employee has no AHV Code."

                Case 178
                    Text = "Employee has no PC Account Nr."

                Case 179
                    Text = "Employee has no UVG Code."

                ' TextField n is at 179 + n for n from 1 to 10. For example, TextField7 is 179 + 7
                ' = 186 and TextField10 is 189.
                Case 180
                    Text = "TextField1"

                Case 181
                    Text = "TextField2"

                Case 182
                    Text = "TextField3"

                Case 183
                    Text = "TextField4"

                Case 184
                    Text = "TextField5"

                Case 185
                    Text = "TextField6"

                Case 186
                    Text = "TextField7"

                Case 187
                    Text = "TextField8"

                Case 188
                    Text = "TextField9"

                Case 189
                    Text = "TextField10"

                ' CheckField n is at 189 + n for n from 1 to 10. CheckField1 is 190 and
                ' CheckField10 is 199, directly after the TextField run.
                Case 190
                    Text = "CheckField1"

                Case 191
                    Text = "CheckField2"

                Case 192
                    Text = "CheckField3"

                Case 193
                    Text = "CheckField4"

                Case 194
                    Text = "CheckField5"

                Case 195
                    Text = "CheckField6"

                Case 196
                    Text = "CheckField7"

                Case 197
                    Text = "CheckField8"

                Case 198
                    Text = "CheckField9"

                Case 199
                    Text = "CheckField10"

                ' Messages 200 to 202 each name one accepted kind of value: salary type, text and
                ' boolean. They are separate numbers, not one text with a marker for the type.
                Case 200
                    Text = "This field accepts only salary type values."

                Case 201
                    Text = "This field accepts only text values."

                Case 202
                    Text = "This field accepts only boolean values."

                Case 203
                    Text = "license file invalid.  Please call our hotline 555-0100."

                Case 204
                    Text = "Do you really want to undo the current period?"

                Case 205
                    Text = "All salary periods from the selected one has been successfully re-opened."

                Case 206
                    Text = "Error in Making the EZAG file.  Please check the Payment List."

                Case 207
                    Text = "Opening file..."

                Case 208
                    Text = "Error while opening file."

                ' Messages 207 to 211 belong to a file import. Message 211 ends with ": " so that
                ' a table name can follow, while 207 and 208 are complete sentences.
                Case 209
                    Text = "Finish importing Tariff files."

                Case 210
                    Text = "Please choose a file."

                Case 211
                    Text = "Now importing to table Tariff: "

                Case 212
                    Text = "Invalid Report Name.  Please enter a valid Report Name."

                Case 213
                    Text = "Report Name already exist.  Please enter a new Report Name."

                ' $$$1 is filled from the first argument. Called without arguments, the text reads
                ' "(???)" at that place.
                Case 214
                    Text = "The language file ($$$1) is missing."

                ' Like 214, $$$1 takes the first argument and shows "???" when none is given.
                Case 215
                    Text = "The language file ($$$1) has an invalid License number."

                ' Three markers, so three arguments are needed. With only two, the last place
                ' shows "???".
                Case 216
                    Text = "The Catalog ($$$1) can't be accessed by this application.  Please contact the Database Administrator. ($$$2) - $$$3."

                Case 217
                    Text = "Do you still want to save this record?"

                Case 218
                    Text = "Do you want to save current record?"

                Case 219
                    Text = "New Salary Code has to be saved first, do you want to proceed?"

                Case 220
                    Text = "This salary period has been finally booked."

                Case 221
                    Text = "Please enter a valid folder."

                ' Ends with an opening backtick, and 223 starts with the closing one. The folder
                ' name fits between the two, as 222 & path & 223. That trailing and leading
                ' character is part of each text and must survive a translation.
                Case 222
                    Text = "The folder: `"

                Case 223
                    Text = "` set as default is invalid. Kindly enter a valid folder."

                Case 224
                    Text = "Please enter a valid Tax ID."

                ' $$$1 takes the first argument, and the trailing space is part of the text.
                ' Message 226 reads as the sentence that follows it.
                Case 225
                    Text = "The temporary database cannot be created on $$$1. "

                Case 226
                    Text = "Please select another path that you can be sure that the temporary database can be created. "

                Case 227
                    Text = "Could not create temporary database. There will be errors for functions that uses temporary database."

                Case 228
                    Text = "The selected employee has no valid employment history."

                Case 229
                    Text = "Please select employee."

                Case 230
                    Text = "Please enter valid Types or Color."

                ' Colors 231 to 240 run contiguously, but more color names sit elsewhere: 649
                ' Brown, 650 Gray, 3162 Orange, 3163 Violet, 3164 White and 3238 Black. Color
                ' texts therefore cannot be computed from one base number.
                Case 231
                    Text = "Red"

                Case 232
                    Text = "Blue"

                Case 233
                    Text = "Yellow"

                Case 234
                    Text = "Green"

                Case 235
                    Text = "Fuchsia"

                Case 236
                    Text = "Olive"

                Case 237
                    Text = "Purple"

                Case 238
                    Text = "Maroon"

                Case 239
                    Text = "Lime"

                Case 240
                    Text = "Teal"

                Case 241
                    Text = "Please enter Unique Type"

                Case 242
                    Text = "Color you assigned was being used by other type"

                ' The twelve months run contiguously from January at 243 to December at 254. The
                ' text for month n is 242 + n, so March is 245.
                Case 243
                    Text = "January"

                Case 244
                    Text = "February"

                Case 245
                    Text = "March"

                Case 246
                    Text = "April"

                Case 247
                    Text = "May"

                Case 248
                    Text = "June"

                Case 249
                    Text = "July"

                Case 250
                    Text = "August"

                Case 251
                    Text = "September"

                Case 252
                    Text = "October"

                Case 253
                    Text = "November"

                Case 254
                    Text = "December"

                ' The seven days run contiguously from Sunday at 255 to Saturday at 261. The
                ' Visual Basic Weekday value, 1 for Sunday by default, plus 254 selects the
                ' matching text.
                Case 255
                    Text = "Sunday"

                Case 256
                    Text = "Monday"

                Case 257
                    Text = "Tuesday"

                Case 258
                    Text = "Wednesday"

                Case 259
                    Text = "Thursday"

                Case 260
                    Text = "Friday"

                Case 261
                    Text = "Saturday"

                ' Messages 262 to 264 are short selection labels ("Employee", "Selected", "All
                ' Employee") with no punctuation.
                Case 262
                    Text = "Employee"

                Case 263
                    Text = "Selected"

                Case 264
                    Text = "All Employee"

                ' These are ordinary message texts, not Boolean values. A language file can
                ' replace them, so the returned string is not guaranteed to read "True" or
                ' "False".
                Case 265
                    Text = "True"

                Case 266
                    Text = "False"

                ' Messages 267 to 269 are login refusals. Messages 532 to 534 carry very similar
                ' wording under separate numbers, each with its own key.
                Case 267
                    Text = "Access denied."

                Case 268
                    Text = "You entered an invalid Password three times."

                Case 269
                    Text = "You gave an invalid User name three times."

                Case 270
                    Text = "Logged-in User has no Access Rights to the default Company."

                Case 271
                    Text = "Logged-in User has no Access Rights to the selected Company."

                Case 272
                    Text = "Please enter a valid User name."

                Case 273
                    Text = "Could not open database."

                Case 274
                    Text = "Error reading Company Database."

                Case 275
                    Text = "Select another company?"

                Case 276
                    Text = "Please define a Company in the Administrator module."

                Case 277
                    Text = "Password was invalid.  Company will not be opened.  Please select another."

                Case 278
                    Text = "Default Company no longer exists."

                Case 279
                    Text = "Do you want to remove the pointer for this default company?"

                Case 280
                    Text = "The Language file is invalid.  Please call our Hotline Nr. 555-0100."

                Case 281
                    Text = "Will try to use the previous or default Language file."

                ' Messages 282 to 285 cover a server login. Messages 284 and 285 end with a
                ' trailing space that is kept in the returned text.
                Case 282
                    Text = "Please enter your SQL Server Login Name"

                Case 283
                    Text = "The Server name is invalid. Please Contact the Database Administrator"

                Case 284
                    Text = "You are not allowed to log-in to the SQL Server "

                Case 285
                    Text = "Please enter a valid Login Name/Password "

                ' Messages 286 to 289 report missing access rights at module, process, read and
                ' write level.
                Case 286
                    Text = "Current User does not have access rights to this module."

                Case 287
                    Text = "Current process has not been registered. Please check in the Administrator module."

                Case 288
                    Text = "Current user does not have read access right to chosen process."

                Case 289
                    Text = "Current user does not have write access right to chosen process."

                ' Messages 290 to 293 describe locking by another user: the whole table, a new
                ' record, the current record, and a failed table lock.
                Case 290
                    Text = "Another user is locking the entire table."

                Case 291
                    Text = "Another user is adding a new record."

                Case 292
                    Text = "Another user is editing this record."

                Case 293
                    Text = "Could not lock table. Another user is using it."

                Case 294
                    Text = "Do you really want to delete the selected trial bookings?"

                Case 295
                    Text = "Do you really want to transfer the selected trial bookings?"

                Case 296
                    Text = "Please enter a valid Account Nr."

                Case 297
                    Text = "The Debit and Credit Accounts are identical.  Please verify."

                Case 298
                    Text = "The Debit and Credit Amounts are not balanced.  Please verify."

                Case 299
                    Text = "Please set up the Accounting Information for this Company."

                Case 300
                    Text = "Application is not yet set-up.  Please run Administration module first."

                Case 301
                    Text = "Select File to Edit."

                Case 302
                    Text = "You are not allowed to Close the Current Year without closing the Previous Year first."

                Case 303
                    Text = "Will now post trial entries to the G/L.  Please Confirm."

                Case 304
                    Text = "Please book your Income/Loss to balance the Accounting Year."

                Case 305
                    Text = "You may not have bookings for this year.  Won't close it."

                Case 306
                    Text = "Error Reading G/L.  Please verify Booking Entries."

                Case 307
                    Text = "There are already bookings to this account."

                Case 308
                    Text = "Please enter a description."

                ' Messages 309 to 313 refuse a deletion while lower levels still exist: a Class
                ' holds Groups or Accounts, a Group holds Subgroups or Accounts, and a Subgroup
                ' holds Accounts.
                Case 309
                    Text = "This Class contains Groups,  Please delete first these Groups."

                Case 310
                    Text = "This Group contains Subgroups,  Please delete first these Subgroups."

                Case 311
                    Text = "This Class contains Accounts,  Please delete first these Accounts."

                Case 312
                    Text = "This Group contains Accounts,  Please delete first these Accounts."

                Case 313
                    Text = "This Subgroup contains Accounts,  Please delete first the Accounts."

                Case 314
                    Text = "Please enter a valid Group Code."

                ' The list "(1,2,3,4)" is part of the wording only. Nothing here checks which
                ' types are allowed.
                Case 315
                    Text = "Please enter a valid Type (1,2,3,4)."

                Case 316
                    Text = "There is no Open Previous Year.  Could not change Working Year."

                Case 317
                    Text = "Work on Previous Year?"

                Case 318
                    Text = "Work on Current Year?"

                Case 319
                    Text = "Please enter a value"

                Case 320
                    Text = "Please enter a Start Date which is before the End Date."

                Case 321
                    Text = "Please enter a FROM Date which is before the TO Date."

                Case 322
                    Text = "This Account allows not entries."

                Case 323
                    Text = "This date is not within the Active Accounting Year."

                Case 324
                    Text = "There are not Beginning Balances to book."

                Case 325
                    Text = "Beginning Balances entered are not balanced.  Please verify."

                Case 326
                    Text = "There are entries for this period which have not yet been booked.  Please book them first."

                Case 327
                    Text = "You can not lock a period which has not yet ended."

                Case 328
                    Text = "Please enter a Calendar Year which is between the Calendar Start and End Dates."

                ' Ends with "Limits:", so the allowed values are expected to follow.
                Case 329
                    Text = "Please enter a valid Period.  Limits:"

                Case 330
                    Text = "Error reading Report file.  Please check Report settings."

                Case 331
                    Text = "Are you sure that you want to delete the Current Accounting Year?"

                Case 332
                    Text = "Current Accounting Year deleted successfully."

                Case 333
                    Text = "Delete Current Accounting Year?"

                Case 334
                    Text = "mivelor Database could not be repaired.  Please call our Hotline."

                ' Ends with two spaces and no further clause. Message 336 reads as its
                ' continuation.
                Case 335
                    Text = "The program could not proceed with the selected operation.  "

                Case 336
                    Text = "Another user or application may have locked out the operation."

                ' Stops in mid-phrase at "in the ". Message 338 begins with "Administrator
                ' module.", so the two read as one sentence in that order.
                Case 337
                    Text = "Fatal error in mivelor Database.  Please try running the Reorganize option in the "

                Case 338
                    Text = "Administrator module.  If problem persists, please call our Hotline support."

                Case 339
                    Text = "Error encountered while launching the report -- operation aborted."

                ' Same wording as 442. Each number has its own language file key.
                Case 340
                    Text = "Error encountered during saving -- operation aborted."

                Case 341
                    Text = "Automatic booking is implemented in MIVELOR PRO."

                Case 342
                    Text = "Error encountered during deleting -- operation aborted."

                ' Ends with two spaces. Message 344 reads as the sentence that follows.
                Case 343
                    Text = "The table needed by the report has not been properly created.  "

                Case 344
                    Text = "The report may show unpredictable results."

                Case 345
                    Text = "Error encountered while booking beginning balances."

                Case 346
                    Text = "Error encountered while opening New Year."

                ' Begins with "Since" and ends with two spaces. Message 348 supplies the main
                ' clause.
                Case 347
                    Text = "Since the temporary table was not properly created.  "

                Case 348
                    Text = "This operation may show unpredictable results."

                Case 349
                    Text = "Error encountered during recalculation.  The Company database may give incorrect results."

                Case 350
                    Text = "Final booking was unsuccessful.  Please try again.  If you still have problems please call our Hotline support."

                Case 351
                    Text = "Enter a percent which is higher then 0"

                Case 352
                    Text = "Do you really want to delete this Line?"

                Case 353
                    Text = "There is no filter available."

                Case 354
                    Text = "There is no sortoption available."

                Case 355
                    Text = "Please enter a correct sortorder."

                Case 356
                    Text = "You can't have both Foreign Currency and autom. VAT Booking."

                Case 357
                    Text = "You only can edit the first line if they are no other records."

                Case 358
                    Text = "An error occured during creating records for depreciation."

                Case 359
                    Text = "Enter first a valid Accountnumber."

                Case 360
                    Text = "This is not a valid foreign currency code."

                Case 361
                    Text = "An error occured during deleting Records."

                Case 362
                    Text = "Please enter first the FC-Code."

                Case 363
                    Text = "Also the Amount in Foreign Currency has to be balanced."

                Case 364
                    Text = "Please enter a valid VAT Code."

                Case 365
                    Text = "Start Balance"

                Case 366
                    Text = "An error occured during appending records for autom. depreciation."

                Case 367
                    Text = "Foreign currency code must be either the same or empty."

                Case 368
                    Text = "You can not mix non FC-Account and FC-Account."

                ' Same wording as 360. Each number has its own language file key.
                Case 369
                    Text = "This is not a valid foreign currency code."

                Case 370
                    Text = "An Account can't allow Foreign Currency and have autom. VAT-Booking together."

                Case 371
                    Text = "This exchange Rate exists already."

                Case 372
                    Text = "Please enter a Currency."

                Case 373
                    Text = "Please enter a exchange Rate."

                Case 374
                    Text = "Do you really want to remove fixed VAT flag?"

                Case 375
                    Text = "No Booking Record could be created or create Table must be used."

                Case 376
                    Text = "You only can change the current page, if you either select 'Show all records' or a 'Filter'."

                Case 377
                    Text = "They're no depreciation records to be done."

                Case 378
                    Text = "They're no translation records to be done."

                Case 379
                    Text = "You can't edit a NON-Vat Record to a VAT-Record or vise versa."

                Case 380
                    Text = "Do you want to get the current exchange rate?"

                Case 381
                    Text = "Are you sure that you want to cancel the current split booking?"

                Case 382
                    Text = "Please make sure that numeric fields of the source and destination files are linked"

                Case 383
                    Text = "Operation may take a long time. Proceed?"

                ' Messages 384 to 387 are complete success and failure sentences for import and
                ' export. Messages 2302 to 2304 and 2338 give the same meaning in separate pieces.
                Case 384
                    Text = "Import process was successful."

                Case 385
                    Text = "Export process was successful."

                Case 386
                    Text = "Import process was not successful."

                Case 387
                    Text = "Export process was not successful."

                Case 388
                    Text = "Do you really want to close without saving?"

                Case 389
                    Text = "There are no Unbalanced Transactions to show."

                Case 390
                    Text = "The MLG003 Table could not be converted. Another user might be using this table.  Kindly close the application. and the other modules, and try to open this company again with this module."

                Case 391
                    Text = "Please select a parent for this record."

                Case 392
                    Text = "Please enter a valid Cost Center."

                Case 393
                    Text = "Please enter a valid Cost Object."

                Case 394
                    Text = "Unbalanced Vouchers exist.  Please check the report for details. "

                Case 395
                    Text = "Modifications are not allowed on this company because a Trustee export has been done upon it."

                Case 396
                    Text = "The account may not be deleted because it is in use by another module."

                Case 397
                    Text = "Data types fo both fields do not match. Please verify."

                ' $$$1 sits inside the parentheses. The rest of the text is fixed.
                Case 398
                    ' Message 283 carries the same sentence without a marker. Passing an argument
                    ' to 283 therefore changes nothing, because arguments only land where a $$$
                    ' marker stands.
                    Text = "The Server name ($$$1) is invalid.  Please contact the Database Administrator."

                Case 399
                    Text = "You tried logging in 3 times already."

                ' One marker, filled from the first argument.
                Case 400
                    ' Message 500 has a similar sentence with no marker. The catalog name can be
                    ' shown only through this number.
                    Text = "The mivelor Catalog ($$$1) is not found. Please contact the Database Administrator."

                ' Two markers inside "($$$1) - $$$2". Both arguments are needed, or "???" stands
                ' in their place.
                Case 401
                    ' Called with one argument, the second place is filled with "???". For
                    ' example, ShowMessage(401, "3044") returns "An error occurred while opening
                    ' tables from the main database.  (3044) - ???".
                    Text = "An error occurred while opening tables from the main database.  ($$$1) - $$$2"
                ' Same two-marker layout as 401.
                Case 402
                    Text = "An error occurred while opening tables from the mivelor main Catalog. Please contact the Database Administrator.  ($$$1) - $$$2"

                ' One marker, filled from the first argument.
                Case 403
                    Text = "The Catalog for the selected company ($$$1) is not found. Please contact the Database Administrator."

                ' The third argument appears first in the text, after "Catatalog:", and the first
                ' two appear at the end. Arguments are matched by number, not by position.
                Case 404
                    Text = "An error occurred while opening the Company Catatalog:$$$3. Please contact the Database Administrator.  ($$$1) - $$$2"

                ' Same two-marker layout as 401.
                Case 405
                    Text = "An error occurred while opening tables from the company database. ($$$1) - $$$2"

                ' Uses all three markers with $$$3 first, as in 404.
                Case 406
                    ' With only two arguments the $$$3 at the front cannot be filled.
                    ' ShowMessage(406, "5", "Err") gives "...company Catalog (???).  Please
                    ' contact the Database Administrator. (5) - Err".
                    Text = "An error occurred while opening tables from the company Catalog ($$$3).  Please contact the Database Administrator. ($$$1) - $$$2"

                Case 407
                    Text = "Application is still active. Quit this application before quitting Windows."

                Case 408
                    Text = "This date is not within the Previous Accounting Year."

                Case 409
                    Text = "There is no defined DB2 UDB Server. Please contact the Database Administrator"

                Case 410
                    Text = "There is no defined DB2 Mivelor Database. Please contact the Database Administrator"

                Case 411
                    Text = "Please select a Report File for this Report."

                Case 412
                    Text = "Please enter the name of this report."

                Case 413
                    Text = "The name that you are using is already existing.  Please enter another."

                Case 414
                    Text = "Printing VAT Statement Swiss format..."

                Case 415
                    Text = "There are no records to print."

                Case 416
                    Text = "A valid Cost Center is required for this account."

                Case 417
                    Text = "A valid Cost Object is required for this account."

                Case 418
                    Text = "Please enter a valid date. Booking Date or Voucher Date should not greater than Current Accounting Date"

                ' Messages 278 and 419 have nearly the same wording but are separate entries. A
                ' caller gets exactly the text of the number it asks for.
                Case 419
                    Text = "Default company no longer extists."

                Case 420
                    Text = "Please enter an existing Customer Nr."

                Case 421
                    Text = "This code has already been used.  Please select another."

                Case 422
                    Text = "Please enter a number of days more than the previous."

                Case 423
                    Text = "Please enter a valid Value."

                Case 424
                    Text = "Please enter a valid Address."

                Case 425
                    Text = "Please enter a valid Customer."

                Case 426
                    Text = "Please enter a valid Voucher Nr."

                Case 427
                    Text = "This document could not be grouped with the others since it has a different A/R Account Nr."

                Case 428
                    Text = "Please enter a value for this line."

                Case 429
                    Text = "Please enter a valid year."

                Case 430
                    Text = "This document has been processed and could not be deleted.  Please select another."

                Case 431
                    Text = "There are no records to book to the G/L module."

                Case 432
                    Text = "Please run the Address module for this company."

                Case 433
                    Text = "Please enter a number of days greater than that of the previous Reminder Code."

                Case 434
                    Text = "This Customer has entries and could not be deleted."

                Case 435
                    Text = "Please select Open Documents for payment."

                Case 436
                    Text = "Error encountered while booking VESR Payments."

                ' Messages 51, 437 and 1130 offer to repair a database, and 52, 439 and 1131
                ' report that the repair failed. Each kind of database has its own pair of
                ' numbers.
                Case 437
                    Text = "mivelor Database is corrupted.  Attempt to repair database?"

                Case 438
                    Text = "Please enter a valid VESR Import File."

                Case 439
                    Text = "mivelor database could not be repaired.  Please call our Hotline Nr 555-0100."

                Case 440
                    Text = "Importation of VESR Transactions was successful."

                Case 441
                    Text = "Please enter a date that is within the Current Accounting Year."

                Case 442
                    Text = "Error encountered during saving -- operation aborted."

                ' Message 62 has the same wording. Both numbers keep separate language file keys,
                ' so their translations can differ.
                Case 443
                    Text = "Error encountered during Report launching."

                Case 444
                    Text = "Error encountered during Booking to G/L."

                Case 445
                    Text = "Error encountered while reading the Report file.  "

                Case 446
                    Text = "Please check the Report Settings."

                Case 447
                    Text = "Customer not found."

                Case 448
                    Text = "Customer has no A/R Account."

                Case 449
                    Text = "Invoice not found."

                Case 450
                    Text = "Select VESR file to Import."

                ' Messages 451 to 456 each describe one check on a transaction file: subscriber
                ' number, the totals record, a repeated file, the transaction count, the total
                ' amount and the total fee.
                Case 451
                    Text = "A Transaction has an invalid Subscriber Nr."

                Case 452
                    Text = "The Totals Record has an invalid Subsriber Nr."

                Case 453
                    Text = "This VESR Transaction file has already been processed."

                Case 454
                    Text = "The number of transactions on the Totals Record is not equal to the actual."

                Case 455
                    Text = "The Totals Record has an invalid Total Amount."

                Case 456
                    Text = "The Totals Record has an invalid Total Fee Amount."

                Case 457
                    Text = "Please enter a name for this Report."

                Case 458
                    Text = "Please select a valid Invoice."

                Case 459
                    Text = "Current item has already been processed.  Could not proceed with the desired operation."

                Case 460
                    Text = "Selected Customer does not have a valid currency.  Please select another."

                Case 461
                    Text = "Check digit is invalid.  Please reenter."

                Case 462
                    Text = "Please enter a valid ESR Account Nr (VV-XXXXXX-P)."

                Case 463
                    Text = "Please enter the Participant Nr given by the Bank."

                Case 464
                    Text = "Please enter a valid Bank Clearing Nr."

                ' Messages 465 and 466 form a warning and a question. The pair 471 and 472 repeats
                ' that structure for Step 3, and 472 has the same wording as 466.
                Case 465
                    Text = "Going bank to Step 1 will cause entries made in Step 4 to be abandoned."

                Case 466
                    Text = "Do you want to proeed?"

                Case 467
                    Text = "There is not Import file specified.  Please go back to Step 1."

                Case 468
                    Text = "Please enter a valid starting postion for the Customer Nr."

                Case 469
                    Text = "This will cause the Customer Nr to overlap with the Invoice Nr.  Please reenter the starting position."

                Case 470
                    Text = "This will cause the Customer Nr to overlap with the Participant Nr.  Please reenter the starting position."

                Case 471
                    Text = "By going back to Step 3, entries that you've made in Step 4 will be abandoned."

                ' Same wording as 466. Each number is looked up under its own key.
                Case 472
                    Text = "Do you want to proeed?"

                Case 473
                    Text = "Please enter a Voucher text."

                Case 474
                    Text = "A suspended VESR Wizard operation exists.  Do you want to resume it?"

                ' Messages 475 to 479 are short status lines. All except 475 end with "...",
                ' showing work in progress.
                Case 475
                    Text = "Done."

                Case 476
                    Text = "Preparing temporary tables..."

                Case 477
                    Text = "Reading Import file..."

                Case 478
                    Text = "Printing report..."

                Case 479
                    Text = "Scanning records..."

                Case 480
                    Text = "Please enter a VAT Code that has zero Percent VAT for this Foreign Currency denominated Document."

                Case 481
                    Text = "Labels have been changed, save the changes?"

                Case 482
                    Text = "Please enter a valid Account Nr. (5 digits)"

                Case 483
                    Text = "Do you really want to undo this Payment?"

                Case 484
                    Text = "This record has been booked to G/L already, and could not be undone."

                ' Messages 485, 486 and 487 form one sentence in that order. The trailing spaces
                ' on the first two keep the words apart when joined.
                Case 485
                    Text = "There should be at least two split entries for this "

                Case 486
                    Text = "document, othewise it is suggested that you "

                Case 487
                    Text = "use a non-split document."

                Case 488
                    Text = "This code has already been used in Order Processing. Do you want to continue anyway?"

                Case 489
                    Text = "The amount entered is greater than the Open Invoice.  Kindly check."

                ' Ends with a space. Message 491 completes the sentence.
                Case 490
                    Text = "The related Invoice is already part of a Payment "

                Case 491
                    Text = "and this Partial Payment could not be undone."

                ' The text ends with a colon and no space. Message 1075 has the same words
                ' followed by six spaces, so the two give different spacing before a date placed
                ' after them.
                Case 492
                    Text = "Open Positions List Base Date:"

                ' The bounds 10 and 1000 appear only in wording, here and in 1146, 1292 and 2372.
                ' Nothing in this function enforces them.
                Case 493
                    Text = "The valid Page Counter Range is between 10 and 1000."

                ' Message 66 has the same wording. Both are separate keys.
                Case 494
                    Text = "Were the booking reports printed correctly?"

                Case 495
                    Text = "Booking to G/L is not allowed on this company because a Trustee export has been done upon it."

                ' Ends with ": ", so the value shown after it keeps its separator.
                Case 496
                    Text = "Please enter a value that is greater than the Previous limit: "

                Case 497
                    Text = "The customer you selected is currently locked or inactive and could not have any transaction."

                Case 498
                    Text = "The customer you selected is currently inactive and could not have any transaction."

                Case 499
                    Text = "Are you sure you want to continue?"

                Case 500
                    Text = "The Mivelor Main Catalog is not found. Please Contact the Database Administrator."

                Case 501
                    Text = "Please enter a valid amount."

                Case 502
                    Text = "Please enter a valid date. Valid Until Date should not greater than Valid From Date"

                Case 503
                    Text = "Please enter a valid entry. TO entry should not greater than FROM entry"

                ' Messages 504 to 507 are period labels. Message 516 "Yearly" and 537 "Day" sit
                ' outside this run, and 3385 to 3389 hold another set of interval names.
                Case 504
                    Text = "Week"
                Case 505
                    Text = "Month"
                Case 506
                    Text = "Quarterly"
                Case 507
                    Text = "Semester"
                Case 508
                    Text = "Please select Periodicity"
                Case 509
                    Text = "Editing Record not permitted, Record already closed"
                Case 510
                    Text = "Debit and Credit account should be equal to Ledger Account"
                ' Messages 511 to 515 are five method names returned as single words or short
                ' phrases, with no punctuation.
                Case 511
                    Text = "Linear"
                Case 512
                    Text = "Degressive"
                Case 513
                    Text = "Manual"
                Case 514
                    Text = "One Time"
                Case 515
                    Text = "No Depreciation"
                Case 516
                    Text = "Yearly"
                Case 517
                    Text = "Time"
                ' Messages 518 to 524 are field labels that end with a colon and no trailing
                ' space. Any separator before a value has to come from the caller.
                Case 518
                    Text = "From:"
                Case 519
                    Text = "To:"
                Case 520
                    Text = "Text:"
                Case 521
                    Text = "Order Text:"
                Case 522
                    Text = "Phone:"
                Case 523
                    Text = "Serial No.:"
                Case 524
                    Text = "Place:"
                Case 525
                    Text = "Objects"
                Case 526
                    Text = "Technical Person"
                Case 527
                    Text = "Technical Person already included."
                Case 528
                    Text = "Do you really want to remove this Link?"
                Case 529
                    Text = "Company has no access rights to the selected feature."
                Case 530
                    Text = "Please enter the correct password."
                Case 531
                    Text = "The feature that you selected has a password for this company. Enter first the correct password before the feature will be opened."
                Case 532
                    Text = "Access denied!"
                Case 533
                    Text = "You gave a wrong password three times!"
                Case 534
                    Text = "You gave a wrong user name three times!"
                Case 535
                    Text = "Details"
                Case 536
                    Text = "List"
                Case 537
                    Text = "Day"
                ' "CUT" and "COPY" are written in capitals inside the sentence. The returned text
                ' keeps that case.
                Case 538
                    Text = "No Records to be CUT."
                Case 539
                    Text = "No Records to be COPY."
                ' The text ends with a line break, so anything placed after it starts on a new
                ' line. Messages 540 and 541 joined give two lines.
                Case 540
                    Text = "Time duration should not be less than 15 minutes" & vbCrLf
                ' Like 540, this text ends with a line break.
                Case 541
                    Text = "Minutes should be by 15 minutes interval." & vbCrLf
                Case 542
                    Text = "Do you really want to exit? Recurrence Plan saved will be deleted."
                Case 543
                    Text = "Exit"
                Case 544
                    Text = "Do you really want to exit? Reporting System saved will be deleted."
                Case 545
                    Text = "Press F4 to change this value."
                Case 546
                    Text = "Please select Technical Person."
                ' Messages 547 to 551 give the ordinals First, Second, Third, Fourth and Last in
                ' ascending number order. Messages 552 and 553 are the two day kinds that can
                ' follow them.
                Case 547
                    Text = "First"
                Case 548
                    Text = "Second"
                Case 549
                    Text = "Third"
                Case 550
                    Text = "Fourth"
                Case 551
                    Text = "Last"
                Case 552
                    Text = "Weekday"
                Case 553
                    Text = "Weekend Day"
                Case 554
                    Text = "Please select Level 1."
                Case 555
                    Text = "Performance Type"
                Case 556
                    Text = "Level 1 should not be the same as Level 2."
                Case 557
                    Text = "Print"
                ' The ampersand is part of the returned text in 558 and 559. In a control caption
                ' that treats & as an access-key marker it underlines the next letter. In plain
                ' message text it stays visible.
                Case 558
                    Text = "&Print List"
                Case 559
                    Text = "&Transfer to Order Processing"
                ' Returns two lines. The same two sentences are also available separately as 1161
                ' and 1162.
                Case 560
                    Text = "Error during table checking."
                    Text = Text & vbCrLf & "Proceeding may cause errors."
                Case 561
                    Text = "Technical Person does not exists."
                Case 562
                    Text = "Object does not exists."
                Case 563
                    Text = "Reporting System"
                ' Three pieces with a line break after the first sentence. Message 1412 has the
                ' same words on a single line.
                Case 564
                    Text = "You have not saved the Document Details yet. "
                    Text = Text & vbCrLf & "Would you like to save it "
                    Text = Text & "before closing?"
                ' The trailing space and the leading space of 566 are part of the texts.
                Case 565
                    Text = "Current Accounting Year "
                ' The leading space is part of the text.
                Case 566
                    Text = " Previous Accounting Year"
                Case 567
                    Text = "Performance Type does not exists."
                Case 568
                    Text = "No Linked DB."
                ' Messages 569 to 575 are short column or filter labels, returned without
                ' punctuation.
                Case 569
                    Text = "Activity"
                Case 570
                    Text = "Visits Temp. Sched."
                Case 571
                    Text = "Visits Scheduled"
                Case 572
                    Text = "Visits Done"
                Case 573
                    Text = "Advisor"
                Case 574
                    Text = "Without"
                Case 575
                    Text = "Date 4"
                Case 576
                    Text = "Are you sure you want to create a new company?"
                ' The text stops after "amount of" with no marker, so the amount has to be
                ' appended outside this function.
                Case 577
                    Text = "Do you want to overwrite the existing amount of"
                Case 578
                    Text = "Do you really want to execute Recalculate Monthly?"
                Case 579
                    Text = "Recalculate Monthly was successfully executed"
                Case 580
                    Text = "Fixed VAT flag was successfully removed"
                ' Messages 581 and 582 read as one sentence, with the year fitting between them.
                Case 581
                    Text = "Accounting year"
                Case 582
                    Text = "successfully closed."
                Case 583
                    Text = "The License file is DEMO version. Record was exceeded from allocated count"
                Case 584
                    Text = "Importing Webshop"
                Case 585
                    Text = "Please generate rental invoices."
                Case 586
                    Text = "Connecting to mysql database......"
                Case 587
                    Text = "Import now in progress."
                Case 588
                    Text = "Another user is processing with webshop."
                ' One marker inside the parentheses.
                Case 589
                    Text = "Do you want to update Objekt($$$1)?"
                Case 590
                    Text = "Language file invalid.  Please call our hotline 555-0100."
                Case 591
                    Text = "Workbench Database was not link. Set link first."
                Case 592
                    Text = "Bonitat"
                Case 593
                    Text = "Reminders"
                ' Message 1145 reads "(No Sort Option)" with parentheses and different capitals.
                ' The two are separate texts.
                Case 594
                    Text = "No Sortoption"
                Case 595
                    Text = "Accounts"
                Case 596
                    Text = "Booking Text"
                Case 597
                    Text = "VAT Codes"
                Case 598
                    Text = "Cost Centers"
                Case 599
                    Text = "Cost Objects"
                Case 600
                    Text = "TOTAL"
                Case 601
                    Text = "Select All"
                Case 602
                    Text = "You filtered more than one employee, Please assign Responsible for this record."
                Case 603
                    Text = "Open Only"
                Case 604
                    Text = "Closed Only"
                ' These three texts are single letters, the initials of 626 to 628 "High",
                ' "Medium" and "Low". A translation of one does not change the other.
                Case 605
                    Text = "H"
                Case 606
                    Text = "M"
                Case 607
                    Text = "L"
                Case 608
                    Text = "Upload Documents"
                ' Messages 609 to 614 use the description|pattern pairs of a file dialog filter.
                ' Each ends with "|" so they can be joined one after another.
                Case 609
                    Text = "Word Documents (*.doc)|*.doc|"
                Case 610
                    Text = "Excel Files (*.xls)|*.xls|"
                Case 611
                    Text = "Powerpoint (*.ppt)|*.ppt|"
                Case 612
                    Text = "Access (*.mdb)|*.mdb|"
                Case 613
                    Text = "Text Files (*.txt)|*.txt|"
                ' The only filter piece without a trailing "|". When joined with 609 to 613 it
                ' fits only at the end.
                Case 614
                    Text = "All Files (*.*)|*.*"
                Case 615
                    Text = "Document exist in other record, Overwrite?"
                Case 616
                    Text = "Changes were saved successfully."
                Case 617
                    Text = "Download complete."
                Case 618
                    Text = "Description must not be empty, changes will not be save!"
                ' Message 3639 has the same text. Message 635 adds a colon.
                Case 619
                    Text = "Open Item"
                Case 620
                    Text = "Task"
                Case 621
                    Text = "Description must not be empty, Please fill data in Description/Title, changes will not be save!"
                Case 622
                    Text = "Please set up email settings first."
                ' Messages 623 to 634 end with ": " (a colon and a space), so a value can be
                ' appended directly. Message 635 "Open Item:" has no trailing space.
                Case 623
                    Text = "Ref. Nr.: "
                Case 624
                    Text = "Title: "
                Case 625
                    Text = "Entry Date: "
                Case 626
                    Text = "High"
                Case 627
                    Text = "Medium"
                Case 628
                    Text = "Low"
                Case 629
                    Text = "Priority: "
                Case 630
                    Text = "Due Date: "
                Case 631
                    Text = "Original Due Date: "
                Case 632
                    Text = "Date Closed: "
                Case 633
                    Text = "Description: "
                Case 634
                    Text = "Meeting Type: "
                Case 635
                    Text = "Open Item:"
                ' Messages 636 and 1368 are the failure and success notices for sending an email.
                Case 636
                    Text = "An email was not sent successfully."
                Case 637
                    Text = "Will delete all contents in this comment, Continue?"
                Case 638
                    Text = "Delete/Clear comments"
                Case 639
                    Text = "Open linked CR"
                Case 640
                    Text = "Send Mail"
                Case 641
                    Text = "Print Details"
                ' Messages 642 to 645 are toggle labels that differ only in their final "+" or
                ' "-".
                Case 642
                    Text = "More +"
                Case 643
                    Text = "More -"
                Case 644
                    Text = "Show Link Reporting +"
                Case 645
                    Text = "Show Link Reporting -"
                Case 646
                    Text = "Please secured a Back-Up on Database before you proceed. Do you still wish to continue?"
                ' Messages 647 and 648 form one sentence around an account and a date.
                Case 647
                    Text = "Booking period for the account"
                Case 648
                    Text = "is locked until"
                ' Two further colors outside the 231 to 240 run.
                Case 649
                    Text = "Brown"
                Case 650
                    Text = "Gray"
                Case 651
                    Text = "Voucher Nr. should be greater than zero"
                ' "Yes" and "No" are plain texts and can be translated in the language file like
                ' every other entry.
                Case 652
                    Text = "Yes"
                Case 653
                    Text = "No"
                Case 654
                    Text = "Pre Cost Center"
                Case 655
                    Text = "no CC"
                Case 656
                    Text = "no CO"
                Case 657
                    Text = "Field is NOT allowed to Link, Address Number Only"
                Case 658
                    Text = "AccountNumber was Deactivated, Activate first before use"
                Case 659
                    Text = "This record is already booked and can't be deleted."
                Case 660
                    Text = "This voucher is already paid. Please delete first the payment."
                Case 661
                    Text = "This Voucher is already partially paid. Please delete first the partial payment."
                Case 662
                    Text = "Address Number"
                ' Comment n is at 662 + n for n from 1 to 8, so Comment 5 is 667. Messages 3432 to
                ' 3439 repeat the same eight words, and 3440 and 3441 extend that run to 10.
                Case 663
                    Text = "Comment 1"

                Case 664
                    Text = "Comment 2"

                Case 665
                    Text = "Comment 3"

                Case 666
                    Text = "Comment 4"

                Case 667
                    Text = "Comment 5"

                Case 668
                    Text = "Comment 6"

                Case 669
                    Text = "Comment 7"

                Case 670
                    Text = "Comment 8"

                ' Two sentences separated by a line break. The first piece ends with a space
                ' before the break.
                Case 671
                    Text = "Currency is invalid! " & vbCrLf
                    ' The second piece also ends with a space, so the two-line result ends in a
                    ' space as well.
                    Text = Text & "Foreign currency is not available in mivelor7 lite "

                Case 672
                    Text = "Recalculate Monthly DA was successfully executed"

                ' The text ends with "or" and no punctuation, so the rest of the instruction has
                ' to come from outside this function.
                Case 673
                    Text = "Double Click on field or"

                Case 674
                    Text = "Transaction is already booked"

                Case 675
                    Text = "Following vouchers are newer than the payments:"

                Case 676
                    Text = "This will result to a difference between OP-List and in GL. Do you really want to proceed?"

                Case 677
                    Text = "Schedule already has record in DA, Do you wish to continue?"

                Case 678
                    Text = "Transferred"

                Case 679
                    Text = "No Group"

                Case 680
                    Text = "Quantity"

                Case 681
                    Text = "Entered date of DA is Older than StartDate within employee"

                Case 682
                    Text = "Please enter a valid Company Name"

                Case 683
                    Text = "This particular employee has already a salary information, Do you want to replace it?"

                ' Message 683 asks the question, and 684 and 685 explain which answer replaces and
                ' which appends.
                Case 684
                    Text = "YES to Replace."

                Case 685
                    Text = "NO to Append."

                Case 686
                    Text = "Please enter a valid sender email address."

                Case 687
                    Text = "Please enter a body message."

                Case 688
                    Text = "Please Go to -> Tools -> Options -> AR -> Email Settings."

                Case 689
                    Text = "Please read the ESR Line again."

                Case 690
                    Text = "The ESR Line is not a valid format or it is not complete."

                Case 691
                    Text = "Please enter a valid Company DTA ID."

                Case 692
                    Text = "Company DTA ID is empty!"

                Case 693
                    Text = "Do you want to cancel?"

                Case 694
                    Text = "Company DTA ID:"

                Case 695
                    Text = "Length of DTA Id should at least less than or equal to five."

                Case 696
                    Text = "OK to confirm."

                ' Messages 697 and 698 read as a phrase with a date range: "from" a date "Until" a
                ' date.
                Case 697
                    Text = "This booking records is part of the VAT Statement from"

                Case 698
                    Text = "Until"

                Case 699
                    Text = "Do you really want to edit this booking record?"

                Case 700
                    Text = "Do you work with Terminal Server?"

                Case 701
                    Text = "The company has no payment center."

                Case 702
                    Text = "Please add one in order to proceed with the wizard."

                ' Messages 703 to 709 each end with ". " (a period and a space), so several of
                ' them can be joined without adding a separator.
                Case 703
                    Text = "Please go to Tools -> Options -> AR -> Reminders. "

                Case 704
                    Text = "Please enter a valid default VAT Code for Fee. "

                Case 705
                    Text = "Please enter a valid default Account for Fee. "

                Case 706
                    Text = "Please enter a valid default VAT Code for Interest Rate. "

                Case 707
                    Text = "Please enter a valid default Account for Interest Rate. "

                Case 708
                    Text = "Please enter a valid default A/R Account for New Order. "

                Case 709
                    Text = "Please enter a valid default Revenue Account for New Order. "

                Case 710
                    Text = "Order/s created successfully."

                Case 711
                    Text = "Please select at least one customer to create an order."

                Case 712
                    Text = "Order/s successfully imported in the order module."

                Case 713
                    Text = "All order/s has already been imported in the order module."

                Case 714
                    Text = "Please check the period if it is within the accounting year in GL, Otherwise, the transfer of pay periods can not be made. "

                Case 715
                    Text = "Payment Account is linked with a VAT Code. This account is usually the bank or post account. Do you really want to proceed?"

                Case 716
                    Text = "Go to CRM Module -> Tools -> Options -> Default Folders -> Documents"

                Case 717
                    Text = "Proceeding the process will update the Contact Details in mivelor from outlook"

                Case 718
                    Text = "Only Requestor could close Open Item"

                Case 719
                    Text = "Responsible is not allowed to edit requestor/responsible"

                Case 720
                    Text = "User is not allowed to change this Open Item"

                ' The text starts in lower case with no subject, so a user or role name has to
                ' precede it.
                Case 721
                    Text = "can change all Open Item anytime"

                Case 722
                    Text = "There are no customer/s that are not scheduled to received a reminder/s."

                Case 723
                    Text = "Please recheck the list."

                Case 724
                    Text = "Increment level with specific days is enabled and days should be greater than 0."

                ' The default of 20 appears only in the wording of 725 and 726. Nothing in this
                ' function applies it.
                Case 725
                    Text = "Please enter a valid days, entered days is less than 0 then default is 20."

                Case 726
                    Text = "Entered days is 0 the default 20 will be used."

                Case 727
                    Text = "You are about to add multiple bookings, Are you sure you define fields correctly?"

                Case 728
                    Text = "There are entries that don't have assigned Discount Account.  Please recheck the list."

                ' Messages 729 and 730 start in lower case, so they read as continuations after a
                ' record description.
                Case 729
                    Text = "transferred to DA"

                Case 730
                    Text = "transferred to Order"

                Case 731
                    Text = "Would you like to preview the report first before creating?"

                Case 732
                    Text = "all in"

                Case 733
                    Text = "Amount for Advance and Partial payment invoices are not included in the report"

                Case 734
                    Text = "Goodbye"

                Case 735
                    Text = "missing"

                Case 736
                    Text = "No Accounts"

                Case 737
                    Text = "The difference to the last reminder level (days) is not enough for the next reminder level."

                Case 738
                    Text = "Preview/Print must be done before creating DTA."

                Case 739
                    Text = "Please select at least one invoice to continue to the next step."

                Case 740
                    Text = "Deleting period from current year is not allowed."

                Case 741
                    Text = "Are you sure you want to delete the Payroll Period"

                Case 742
                    Text = "Error encountered when deleting the period."

                Case 743
                    Text = "Period successfully deleted."

                ' Messages 744 to 777 are descriptive sentences, one per setting, with no trailing
                ' punctuation in most cases.
                Case 744
                    Text = "It will sort the schedule to descending in Schedule details/overview report"

                Case 745
                    Text = "Show directly the Address list"

                Case 746
                    Text = "Uses the outlook mail configured in local PC"

                Case 747
                    Text = "It will get/save the report path in the Database"

                Case 748
                    Text = "Rounding off Item Price"

                Case 749
                    Text = "Rounding off Line Total"

                Case 750
                    Text = "Uses the fix foreign currency price"

                Case 751
                    Text = "Disables quantity on order field on Item details"

                Case 752
                    Text = "Option to use only supplier item description otherwise empty in Documents report"

                Case 753
                    Text = "Show directly the production order list"

                Case 754
                    Text = "No item transaction would be created"

                Case 755
                    Text = "Show directly the Item list"

                Case 756
                    Text = "Current quantity will be used for quantity counted"

                Case 757
                    Text = "Automatically update set price and will not show message"

                Case 758
                    Text = "It will use the set member final purchase price for set purchase price"

                Case 759
                    Text = "When copying an item, it will not include the item price"

                Case 760
                    Text = "Will include disposable quantity of orders"

                Case 761
                    Text = "Will include disposable quantity of purchase orders"

                Case 762
                    Text = "In linking schedule to an address, it will use the address 1 field of address as first name"

                Case 763
                    Text = "In making new schedule, It will automatically be an all day event"

                Case 764
                    Text = "Will show plan subject in schedule overview"

                Case 765
                    Text = "One click(left) in opening schedule details"

                Case 766
                    Text = "Set reminder form to invisible/not pop up"

                Case 767
                    Text = "Automatically sends email to Responsible when open item is set to done"

                Case 768
                    Text = "Only Requestor can close/set to done the open item"

                Case 769
                    Text = "User login/Responsible is allowed to edit except Requestor and Responsible field in open item"

                Case 770
                    Text = "Set Table fields in schedule details to invisible"

                Case 771
                    Text = "Set Object and Order fields in schedule details to invisible"

                Case 772
                    Text = "Set Comment fields in schedule details to invisible"

                Case 773
                    Text = "Will sync planning from Outlook to mivelor"

                Case 774
                    Text = "Update the object details through the selected link address in object details"

                Case 775
                    Text = "Linked Item in object details will be used as Object name"

                Case 776
                    Text = "Enables customer display form"

                Case 777
                    Text = "It will get the item from supplier"

                Case 778
                    Text = "Switch off Date"

                Case 779
                    Text = "Date Range"

                Case 780
                    Text = "Debit amount and Credit amount are both equal to zero"

                ' The "()" inside the sentence is literal. It is not a marker, and no value is
                ' inserted there by this function.
                Case 781
                    Text = "The first day must be less than to the regular day () set in once a month so that there will be no problem when creating new period."

                Case 782
                    Text = "Please enter a valid date for the child allowance 1."

                Case 783
                    Text = "New with qoutation documents"

                Case 784
                    Text = "Please enter a valid IBAN."

                ' Text is still empty when this branch runs, so the append gives the same result
                ' as a plain assignment.
                Case 785
                    Text &= "Visit this link http://www.iban-rechner.de/iban_validieren.html for the detailed error regarding IBAN, Just enter the IBAN and validate."

                Case 786
                    Text = "Other Employee work on Order, Do you want to update Schedule?"

                Case 787
                    Text = "You are going to add record that details already exist!!"

                Case 788
                    Text = "Invoice created successfully."

                Case 789
                    Text = "Please select at least one record on the list to create an Invoice."

                ' Messages 790 to 792 begin with "- ", in the form of list items.
                Case 790
                    Text = "- Customer not found."

                Case 791
                    Text = "- Debit account nr not found."

                Case 792
                    Text = "- Credit account nr not found."

                Case 793
                    Text = "Activity order already been process, Do you wan't to allow edit?"

                Case 794
                    Text = "Copy item with options"

                Case 795
                    Text = "This are the following fields changed that will update to link items."

                Case 796
                    Text = "Do you want to update active link items?"

                Case 797
                    Text = "Please enter a valid font size."

                Case 798
                    Text = "Please enter a valid font type."

                Case 799
                    Text = "Please enter a valid entry for Change font Size and/or Change Font Type to proceed."

                Case 800
                    Text = "Font successfully changed"

                Case 801
                    Text = "WARNING! This will update the promotion price of all items based on filter."

                Case 802
                    Text = "Please filter an item/s first to update."

                Case 803
                    Text = "There is/are changes in the description."

                Case 804
                    Text = "Do you want to update description extension 1 of all sub items based on the new description?"

                Case 805
                    Text = "Do you really want to set the promotion price to zero?"

                Case 806
                    Text = "WARNING! This will update the selling price of all items based on filter."

                Case 807
                    Text = "Do you really want to set the selling price to zero?"

                Case 808
                    Text = "Please enter a selling price."

                Case 809
                    Text = "Please enter purchase number:"

                Case 810
                    Text = "This may take a while as it will update some tables in Online database from Main Database."

                Case 811
                    Text = "Code must contain 4 digits."

                Case 812
                    Text = "Exclusive A-Konto"

                Case 813
                    Text = "Inclusive A-Konto"

                Case 814
                    Text = "Please wait while mivelor is creating delivery details in webshop."

                Case 815
                    Text = "Please wait while mivelor is creating invoice details in webshop."

                Case 816
                    Text = "Please wait while mivelor is forwarding tracking number to webshop."

                Case 817
                    Text = "Purchase order number is already link to another transaction, Do you still want to continue?"

                Case 818
                    Text = "Please enter a valid Purchase order number."

                Case 819
                    Text = "Purchase order number with status 30 or higher are only allowed to link, Please select another PO."

                Case 820
                    Text = "Do you really want to remove link in single bookings?"

                Case 821
                    Text = "Web Address Details"

                Case 822
                    Text = "Please select at least one option in customer details to proceed it's either create new address or link to the current address."

                Case 823
                    Text = "Please select at least one option in delivery details to proceed it's either create new address or link to the current address."

                Case 824
                    Text = "Are you sure you want to create credit memo in shop?"

                Case 825
                    Text = "Please wait while mivelor is creating credit memo in webshop."

                Case 826
                    Text = "Upon Receipt of Payment"

                Case 827
                    Text = "Option Auto book VAT unchecked"

                Case 828
                    Text = "There is an error importing tables from webshop:"

                Case 829
                    Text = "Web Table Count:"

                Case 830
                    Text = "Mivelor Table Count:"

                Case 831
                    Text = "Please do the synch again."

                Case 832
                    Text = "Class are not allowed to be change by greater classes"

                ' Messages 833 to 836 are sentence pieces ("to", "from", and so on) meant to be
                ' placed between values.
                Case 833
                    Text = "Do you really want to do this? Changing Price discount class from"

                Case 834
                    Text = "to"

                Case 835
                    Text = "from"

                Case 836
                    Text = "for very high discounts to"

                Case 837
                    Text = "Price agreement exists, Do you want to overwrite discount by discount matrix?"

                Case 838
                    Text = "Discount already exists, Do you want to replace it with new discount"

                Case 839
                    Text = "There is no IBAN account found in Company Pay Centers."

                Case 840
                    Text = "IBAN account on PAIN.001 format is mandatory."

                Case 841
                    Text = "Changing quantity for webshop order is not allowed, It will cause a problem when updating status in the shop."

                Case 842
                    Text = "The selected payment center has no valid IBAN."

                Case 843
                    Text = "Support Case"

                Case 844
                    Text = "Do you want to send Email for Suppor Case?"

                Case 845
                    Text = "Very High"

                ' Messages 845 and 846 extend the priority words 626 to 628, and 878 "Normal" is a
                ' further level stored elsewhere.
                Case 846
                    Text = "Very Low"

                Case 847
                    Text = "Linked from Main Open Item"

                ' Ends without a value. Messages 848 and 849 read as a lead-in to a number.
                Case 848
                    Text = "The maximum quantity to be returned for this item is"

                Case 849
                    Text = "The maximum amount to be refunded for this item is"

                Case 850
                    Text = "Between"

                Case 851
                    Text = "Item is added for synch."

                Case 852
                    Text = "This record has already linked Order Nr., Do you want to create Innvoice on this Order Nr.?"

                Case 853
                    Text = "New Invoice Nr and Order Nr will be created, Do you want to continue?"

                Case 854
                    Text = "Do you still want to continue creating document?"

                Case 855
                    Text = "NOTE: If yes, mivelor will generate the document number."

                ' The "(1)" and "(2)" here are literal text, not markers. Only "$$$" followed by a
                ' digit is replaced.
                Case 856
                    Text = "AR Account (1) and Bank Account (2) is the same."

                Case 857
                    Text = "AP Account (1) and Bank Account (2) is the same."

                Case 858
                    Text = "The total amount of selected advances/credit notes is not equal to the invoice amount."

                Case 859
                    Text = "PAIN.001 successfully created."

                Case 860
                    Text = "Error encountered while creating XML file for SEPA Payment."

                Case 861
                    Text = "Error encountered while creating XML file for NON SEPA Payment."

                ' This function fills only $$$ markers. The {0} and {1} here come back unchanged,
                ' so a caller must fill them itself, for example with String.Format. A translation
                ' in the language file must keep them in the same form.
                Case 862
                    Text = "Mixed vat percent with the same vat category is not allowed on this order. Only {0}% is allowed for vat category {1}."

                Case 863
                    Text = "Shipment won't be created in Shop. Delivery Nr will then be based on Mivelor. Do you want to proceed?"

                Case 864
                    Text = "Invoice won't be created in Shop. Invoice Nr will then be based on Mivelor. Do you want to proceed?"

                ' The apostrophe in "won’t" is a typographic character, not ASCII. The source file
                ' must be saved in an encoding that keeps it, or the returned text changes. The
                ' same applies to 3709, 3736, 3810 and 3845.
                Case 865
                    Text = "Credit Memo won’t be created in Shop. Credit Note Nr will then be based on Mivelor. Do you want to proceed?"

                Case 866
                    Text = "The supplier you selected is currently inactive and could not have any transaction."

                Case 867
                    Text = "Some item was not set to delivered all. Do you want to continue to delivered all?"

                Case 868
                    Text = "There is/are items that is/are ready to create based on the last settings of the item configurator. Do you want to create the item?"

                Case 869
                    Text = "The set of options used by the current parent and child item is different to the options used based on the last settings of item configurator. Do you want to refresh the item?"

                Case 870
                    Text = "Item is Inactive. Do you wish to continue?"

                Case 871
                    Text = "Do you want to set an IBAN now?"

                Case 872
                    Text = "Please select a valid gift voucher number."

                Case 873
                    Text = "Change Customer"

                Case 874
                    Text = "There are already Transactions made, do you want to clear the transaction?"

                Case 875
                    Text = "Do you really want to void this transaction?"

                Case 876
                    Text = "Supplier voucher number already exist."

                Case 877
                    Text = "Debit amount, Credit amount, and VAT amount are all equal to zero"

                Case 878
                    Text = "Normal"

                Case 879
                    Text = "Please enter a valid payment date."

                Case 880
                    Text = "Please select at least 1 recepient."

                Case 881
                    Text = "Paid"

                Case 882
                    Text = "Not yet paid"

                Case 883
                    Text = "Salesman could not be deleted, there are already transactions made on this salesman."

                Case 884
                    Text = "Do really want to proceed the payment?"

                Case 885
                    Text = "Link already existing. Please choose another Order Number to link."

                Case 886
                    Text = "Link has been successfully removed"

                Case 887
                    Text = "Add Balance"

                Case 888
                    Text = "Done but some item/s are NOT successfully created."

                Case 889
                    Text = "Item length exceeded the maximum length allowed."

                ' The text ends with "Nr." and no marker, so the customer number follows from
                ' outside.
                Case 890
                    Text = "Creating PDF for Customer Nr."

                Case 891
                    Text = "Save Sorting"

                Case 892
                    Text = "Disable Item Web"

                Case 893
                    Text = "Item for Deal of the Month already exist, Do you want to continue?"


                    '-----------------------Bookkeeping----------------------------
                Case 1001
                    ' No number from 894 to 1000 has a Case. Such a number returns an empty string
                    ' unless the language file holds a value for it.
                    Text = "Please select RPT File to use.Booking Date or Voucher Date should not greater than Current Accounting Date. Do you wish to continue?"

                Case 1002
                    ' Messages 1002, 1014 and 1084 share this wording pattern for voucher and
                    ' number ranges. The comparison they describe is made by the caller, not here.
                    Text = "Please enter a FROM Voucher Nr greater than the TO Voucher Nr."

                Case 1003
                    Text = "Please enter a valid Cost Center Account"

                Case 1004
                    Text = "Please enter a valid Cost Object Account"

                Case 1005
                    Text = "Please enter a valid Salesman ID Nr."

                Case 1006
                    Text = "Please enter a valid Shipping Instruction."

                Case 1007
                    Text = "Please enter a valid Customer Nr."

                Case 1008
                    Text = "This Account needs G/L Cost Information (Cost Center and/or Cost Object)"

                Case 1009
                    Text = "Please click on the appropriate button (or press Alt+F4) to launch the G/L Cost Information Form."

                Case 1010
                    Text = "Starting position entered is not valid.  Please reenter."

                Case 1011
                    Text = "Starting position entered will cause overlapping in the Reference Nr.  Please reenter."

                Case 1012
                    Text = "Please enter a valid starting position for the Participant Nr in the Reference Nr."

                Case 1013
                    Text = "Please enter a valid starting position for the Customer Nr in the Reference Nr"

                Case 1014
                    Text = "Please enter a FROM Internal Voucher Nr greater than the TO Internal Voucher Nr."

                Case 1015
                    Text = "Invalid contract number."

                Case 1016
                    Text = "Contract number does not belong to this customer."

                Case 1017
                    Text = "Country"

                Case 1018
                    Text = "Account Nr. 1"

                Case 1019
                    Text = "Account Nr. 2"

                ' Comment Nr. n is at 1019 + n for n from 1 to 10, so "Comment Nr. 10" is 1029.
                Case 1020
                    Text = "Comment Nr. 1"

                Case 1021
                    Text = "Comment Nr. 2"

                Case 1022
                    Text = "Comment Nr. 3"

                Case 1023
                    Text = "Comment Nr. 4"

                Case 1024
                    Text = "Comment Nr. 5"

                Case 1025
                    Text = "Comment Nr. 6"

                Case 1026
                    Text = "Comment Nr. 7"

                Case 1027
                    Text = "Comment Nr. 8"

                Case 1028
                    Text = "Comment Nr. 9"

                Case 1029
                    Text = "Comment Nr. 10"

                ' Address Nr. n is at 1029 + n for n from 1 to 4, so "Address Nr. 3" is 1032.
                Case 1030
                    Text = "Address Nr. 1"

                Case 1031
                    Text = "Address Nr. 2"

                Case 1032
                    Text = "Address Nr. 3"

                Case 1033
                    Text = "Address Nr. 4"

                Case 1034
                    Text = "Please enter a valid VAT Category."

                Case 1035
                    Text = "Please enter a valid Supplier."

                Case 1036
                    Text = "This document could not be grouped with the others since it has a different A/P Account Nr."

                Case 1037
                    Text = "Please enter a valid range."

                Case 1038
                    Text = "Please enter a Bank Account Nr."

                Case 1039
                    Text = "Please enter a valid Currency code."

                Case 1040
                    Text = "Please enter the Reference Nr. found in the BESR."

                ' The required digit counts appear only in the wording. No reference number is
                ' checked here.
                Case 1041
                    Text = "Please enter a 15-digit Reference Nr."

                Case 1042
                    Text = "Please enter a 16/27-digit Reference Nr."

                Case 1043
                    Text = "The Reference Nr. has an invalid check digit.  Please check and re-enter."

                Case 1044
                    Text = "Please enter the Check digits found in Pos. 17-18 of the BESR Code Line."

                Case 1045
                    Text = "Please enter a valid Account Nr. (at least 5 digits, or VV-XXXXXX-P)"

                Case 1046
                    Text = "The Check digit is invalid.  Please check and re-enter."

                Case 1047
                    Text = "Please enter the Bank Clearing Nr. found in the Green ESR."

                Case 1048
                    Text = "Please enter the Bank Account Nr. found in the Green ESR."

                Case 1049
                    Text = "Please enter the Post Check Account Nr. found in the Green ESR."

                Case 1050
                    Text = "Please enter a G/L Account Nr."

                Case 1051
                    Text = "The TN Nr. that you entered has been used by another Pay Center.  Please select another."

                Case 1052
                    Text = "Bank Account that you entered has been used by another Pay Center.  Please select another."

                Case 1053
                    Text = "Please enter a priority for this Pay Center."

                Case 1054
                    Text = "This Supplier has transactions and could not be deleted."

                Case 1055
                    Text = "Error in making the DTA File. Please Check the payment List."

                Case 1056
                    Text = "Please enter a valid payment amount."

                Case 1057
                    Text = "Please enter a valid amount in company currency."

                Case 1058
                    Text = "Please select the payment center to use."

                Case 1059
                    Text = "Error enCountered while booking payments."

                Case 1060
                    Text = "There are no Invoices that satisfy the given Filter Options. Kindly reenter."

                Case 1061
                    Text = "Going back to step1 will abandon the invoices that have been selected so far."

                ' Same wording as 92, under its own key.
                Case 1062
                    Text = "Are you sure you want to do so?"

                Case 1063
                    Text = "The wizard could not continue since there are no invoices to pay."

                Case 1064
                    Text = "You can either go back to step1, or Add invoices to pay using the facility on this form."

                Case 1065
                    Text = "Please enter a VAT Code with zero percent VAT for this Foreign Currency denominated Document."

                Case 1066
                    Text = "Payment Advice"

                Case 1067
                    Text = "Payment Instructions"

                ' Language n is at 1067 + n for n from 1 to 3. The "Language n Unit" texts are
                ' stored separately at 2414, 2418 and 2419.
                Case 1068
                    Text = "Language 1"

                Case 1069
                    Text = "Language 2"

                Case 1070
                    Text = "Language 3"

                Case 1071
                    Text = "A suspended payment Wizard operation exists.  Try to resume?"

                Case 1072
                    Text = "Payment for Invoice Nr"

                Case 1073
                    Text = "Do you really want to undo this Partial Payment?"

                Case 1074
                    Text = "Error enCountered while undoing this record."

                ' The six trailing spaces are part of the text, unlike 492, which has the same
                ' words with none.
                Case 1075
                    Text = "Open Positions List Base Date:      "

                Case 1076
                    Text = "The database of an older format.  The databasewill have to be converted to Jet 4.x for the application to work."

                ' Same wording as 206, under its own key.
                Case 1077
                    Text = "Error in Making the EZAG file.  Please check the Payment List."

                ' Same wording as 100, under its own key.
                Case 1078
                    Text = "Please select the destination DTA file."

                Case 1079
                    Text = "Please select the destination EZAG file."

                Case 1080
                    Text = "There are entries that don't have assigned Payment Centers.  Please recheck the list."

                Case 1081
                    Text = "There are entries that don't have assigned Supplier Payment Centers.  Please recheck the list."

                Case 1082
                    Text = "The Deductions Allowed has not been checked."

                Case 1083
                    Text = "DTA successfully created."

                Case 1084
                    Text = "Please enter a FROM Nr greater than the TO Nr."

                Case 1085
                    Text = "The discount amount is less than zero, and may mean that the Credit Amount is greater than the Open Amount.  Please check your selection."

                Case 1086
                    Text = "Please create a company in the Administrator Module."

                Case 1087
                    Text = "Record does not anymore belong to this list."

                Case 1088
                    Text = "Labels were not saved successfully."

                Case 1089
                    Text = "This code has already been used.  Please enter another."

                Case 1090
                    Text = "Please enter a valid Shortname."

                Case 1091
                    Text = "Please enter a valid Name."

                Case 1092
                    Text = "Please enter a valid Zip Code."

                Case 1093
                    Text = "Please enter a valid Place."

                Case 1094
                    Text = "Please enter a valid Language."

                Case 1095
                    Text = "Record already exists."

                Case 1096
                    Text = "Data types of both fields do not match.  Please verify."

                Case 1097
                    Text = "Link has already been made."

                Case 1098
                    Text = "Field already exists."

                Case 1099
                    Text = "Operation may take a long time.  Proceed?"

                Case 1100
                    Text = "There are no fields to import."

                Case 1101
                    Text = "There are no fields to link."

                Case 1102
                    Text = "Data type of field may not be appropriate."

                Case 1103
                    Text = "Please make sure that the linked field is numeric."

                Case 1104
                    Text = "Please make sure that numeric fields of the source and destination files are linked."

                Case 1105
                    Text = "Please make sure that fields in the text file match that of the database."

                Case 1106
                    Text = "File does not exist."

                Case 1107
                    Text = "File already exists.  Overwrite ?"

                Case 1108
                    Text = "There is no current record."

                Case 1109
                    Text = "Please enter a valid fieldname."

                Case 1110
                    Text = "Please define a field for :"

                Case 1111
                    Text = "Report file selected may not be valid :"

                Case 1112
                    Text = "Please enter a valid Group Name."

                Case 1113
                    Text = "File specified in the INI file may not be a valid Main Database."

                Case 1114
                    Text = "Do you want to save the labels?"

                Case 1115
                    Text = "The place you entered is not valid."

                Case 1116
                    Text = "If you really want to save this, choose the option not to verify the zip code."

                Case 1117
                    Text = "The zip code you entered is not valid."

                Case 1118
                    Text = "Are you sure you want to change the system?"

                Case 1119
                    Text = "Current Address Nr. does not exist."

                Case 1120
                    Text = "Save Current Record?"

                Case 1121
                    Text = "Last name and First name already exist."

                Case 1122
                    Text = "Previewing ..."

                Case 1123
                    Text = "Printing ..."

                Case 1124
                    Text = "Do you want to send current message before closing?"

                Case 1125
                    Text = "Error in Print Merge file creation.  Operation aborted."

                Case 1126
                    Text = "There are no records satisfying the criteria.  Please reenter criteria."

                Case 1127
                    Text = "Output file exists.  Overwrite it?"

                Case 1128
                    Text = "Print Merge file created."

                Case 1129
                    Text = "An address with the same name and place exists."

                Case 1130
                    Text = "mivelor 95 Database is corrupted.  Attempt to repair database?"

                Case 1131
                    Text = "mivelor 95 database could not be repaired.  Please call our Hotline Nr 555-0100."

                Case 1132
                    Text = "Please give the number of fields for one record in the text file."

                Case 1133
                    Text = "Be sure this is the correct number."

                Case 1134
                    Text = "If not, an error will occur during the process."

                Case 1135
                    Text = "Record cannot be deleted."

                ' Message 3846 is also "New". Each can be translated on its own.
                Case 1136
                    Text = "New"

                Case 1137
                    Text = "Please give a valid field."

                Case 1138
                    Text = "Please give a valid operator."

                Case 1139
                    Text = "Please give a valid criterion."

                Case 1140
                    Text = "Please give a Filter Name."

                Case 1141
                    Text = "Please give a valid Sort Order."

                Case 1142
                    Text = "Please give at least one Filter Definition."

                Case 1143
                    Text = "Please give a Sort Name."

                Case 1144
                    Text = "Please give at least one Sort Definition."

                ' Message 594 reads "No Sortoption" without parentheses and with different
                ' spacing.
                Case 1145
                    Text = "(No Sort Option)"

                Case 1146
                    Text = "Please give a value between 10 and 1000."

                Case 1147
                    Text = "It is used by an existing filter."

                Case 1148
                    Text = "Given name already exists."

                Case 1149
                    Text = "Please enter an Address to where this contact will belong."

                Case 1150
                    Text = "Please give a valid date."

                Case 1151
                    Text = "Address Nr. already exists."

                Case 1152
                    Text = "Please give a valid Address Nr."

                Case 1153
                    Text = "Please give a valid Country Code."

                Case 1154
                    Text = "Please give a valid Country Name."

                Case 1155
                    Text = "Please give a valid entry."

                Case 1156
                    Text = "There should be a field at the left of the field you want to add."

                Case 1157
                    Text = "This is not a vacant cell."

                Case 1158
                    Text = "Be sure that the first cell is not empty."

                Case 1159
                    Text = "An invalid field is being used."

                Case 1160
                    Text = "You will have to create a new format."

                ' Messages 1161 and 1162 hold the two lines that 560 returns joined by a line
                ' break.
                Case 1161
                    Text = "Error during table checking."

                Case 1162
                    Text = "Proceeding may cause errors."

                Case 1163
                    Text = "Please enter a message."

                Case 1164
                    Text = "Please give a valid system to use."

                Case 1165
                    Text = "Please give a valid number."

                ' The limit of 34 appears only in the wording. This function checks no field
                ' count.
                Case 1166
                    Text = "Only 34 fields can be used for the Merge file."

                Case 1167
                    Text = "The rest of the fields have not been added."

                Case 1168
                    Text = "There are no Merge fields defined for the current company."

                Case 1169
                    Text = "The first digits of the number should not be '077'."

                ' Messages 1170 to 1172 are filter choices. Message 3781 "ALL" is a separate text
                ' in capitals.
                Case 1170
                    Text = "All"

                Case 1171
                    Text = "Private"

                Case 1172
                    Text = "Business"

                ' Messages 1173 to 1177 are descending amount bands with comma thousands
                ' separators, from "Greater than 50,000" down to "Less than 1,000".
                Case 1173
                    Text = "Greater than 50,000"

                Case 1174
                    Text = "10,000 to 50,000"

                Case 1175
                    Text = "5,000 to 10,000"

                Case 1176
                    Text = "1,000 to 5,000"

                Case 1177
                    Text = "Less than 1,000"

                ' Messages 1178 and 1179 are language names. "French" is stored far away at 3085.
                Case 1178
                    Text = "German"

                Case 1179
                    Text = "Italian"

                Case 1180
                    Text = "Current entry has no number as its prefix."

                Case 1181
                    Text = "No link to any field"

                Case 1182
                    Text = "TwixTel is already running. Close it first before you can use it with MIVELOR."

                Case 1183
                    Text = "Please enter CD-Path."

                Case 1184
                    Text = "TwixTel-CD not found, terminating application"

                ' Messages 1185 to 1216 are uppercase field captions. Messages 1334 to 1361 hold
                ' many of the same captions with "FOLLOW " in front.
                Case 1185
                    Text = "CATEGORY"

                Case 1186
                    Text = "NAME"

                Case 1187
                    Text = "TEXT AFTER NAME"

                Case 1188
                    Text = "FIRSTNAME"

                Case 1189
                    Text = "TEXT AFTER FIRSTNAME"

                Case 1190
                    Text = "MAIDEN NAME"

                Case 1191
                    Text = "TEXT AFTER MAIDEN NAME"

                Case 1192
                    Text = "NAME OF HUSBAND"

                Case 1193
                    Text = "PROFESSION"

                Case 1194
                    Text = "TEXT AFTER PROFESSION"

                Case 1195
                    Text = "HOUSE NO."

                Case 1196
                    Text = "TEXT AFTER STREET"

                Case 1197
                    Text = "POST OFFICE BOX"

                Case 1198
                    Text = "EXTENSION CITY"

                Case 1199
                    Text = "TEXT AFTER EXTENSION CITY"

                Case 1200
                    Text = "ZIP"

                Case 1201
                    Text = "CITY"

                Case 1202
                    Text = "VALID FROM"

                Case 1203
                    Text = "VALID TO"

                Case 1204
                    Text = "TEXT BEFORE PHONE"

                Case 1205
                    Text = "SIGN"

                Case 1206
                    Text = "AREA CODE"

                Case 1207
                    Text = "PHONE"

                Case 1208
                    Text = "NEW PHONE TEXT"

                Case 1209
                    Text = "NEW PHONE AREA CODE"

                Case 1210
                    Text = "NEW PHONE NO."

                Case 1211
                    Text = "TEXT AFTER PHONE"

                Case 1212
                    Text = "RESERVED"

                Case 1213
                    Text = "CANTON"

                Case 1214
                    Text = "VOLUME"

                Case 1215
                    Text = "DICTINONARY CITY"

                Case 1216
                    Text = "NEW ENTRY"

                Case 1217
                    Text = "Follow Entries"

                ' Messages 1218 to 1225 name one search scope each, and 1225 quotes 'Name-Only' in
                ' single quotes.
                Case 1218
                    Text = "Search in Name"

                Case 1219
                    Text = "Search in First Name"

                Case 1220
                    Text = "Search in Street/No."

                Case 1221
                    Text = "Search in Zip/City"

                Case 1222
                    Text = "Search in Profession"

                Case 1223
                    Text = "Search in Maiden Name"

                Case 1224
                    Text = "Search in Telephone"

                Case 1225
                    Text = "Search in 'Name-Only'"

                Case 1226
                    Text = "One connection"

                Case 1227
                    Text = "2 to 5 connections"

                Case 1228
                    Text = "More than 5 connections"

                Case 1229
                    Text = "Modified"

                Case 1230
                    Text = "Unknown"

                ' "Male" and "Female" here are independent of the "Gender" captions at 119 and
                ' 2017.
                Case 1231
                    Text = "Male"

                Case 1232
                    Text = "Female"

                Case 1233
                    Text = "Exists"

                Case 1234
                    Text = "Does not exist"

                Case 1235
                    Text = "Could not initialize TwixTel search engine."

                Case 1236
                    Text = "There are no destination fields for the Import process."

                Case 1237
                    Text = "Please run Definition from the File menu."

                Case 1238
                    Text = "There is no record to import."

                Case 1239
                    Text = "Please search for records to import."

                Case 1240
                    Text = "The relationship defined is not one to one."

                Case 1241
                    Text = "The list with the lesser entries will be used as reference."

                Case 1242
                    Text = "Do you want to proceed?"

                Case 1243
                    Text = "Please make sure that the Merge Fields do not include Contact fields."

                Case 1244
                    Text = "Transmission was successful."

                Case 1245
                    Text = "Transmission was not successful."

                Case 1246
                    Text = "Log file (LOG.DAT) is not found."

                Case 1247
                    Text = "Current Path"

                Case 1248
                    Text = "Select Target File      "

                Case 1249
                    Text = "The License file is invalid."

                Case 1250
                    Text = "Please enter a valid address first."

                ' Messages 1251 to 1256 form two parallel groups of three, one starting with MAIN
                ' and one with FOLLOW.
                Case 1251
                    Text = "MAIN E ADDRESS ROBINSON"

                Case 1252
                    Text = "MAIN TEXT BEFORE ADDRESS"

                Case 1253
                    Text = "MAIN E ADDRESS"

                Case 1254
                    Text = "FOLLOW E ADDRESS ROBINSON"

                Case 1255
                    Text = "FOLLOW TEXT BEFORE ADDRESS"

                Case 1256
                    Text = "FOLLOW E ADDRESS"

                Case 1257
                    Text = "DESCRIPTION"

                Case 1258
                    Text = "DATE"

                Case 1259
                    Text = "VERSION"

                Case 1260
                    Text = "Record does not exists anymore."

                Case 1261
                    Text = "Contact Key"

                Case 1262
                    Text = "Twixtel"

                ' Messages 1263 to 1266 are the four record navigation labels in first, previous,
                ' next and last order.
                Case 1263
                    Text = "Move First"

                Case 1264
                    Text = "Move Previous"

                Case 1265
                    Text = "Move Next"

                Case 1266
                    Text = "Move Last"

                Case 1267
                    Text = "Are you sure you want to send these contacts to msOutlook?"

                Case 1268
                    Text = "The contacts were already sent to msOutlook."

                Case 1269
                    Text = "Send Contacts to msOutlook"

                Case 1270
                    Text = "Table does not exist in the database specified."

                Case 1271
                    Text = "Please specify import definition name."

                Case 1272
                    Text = "Duplicate name specified."

                Case 1273
                    Text = "Do you want to replace this definition?"

                Case 1274
                    Text = "Customer Name:"

                Case 1275
                    Text = "Supplier Name:"

                Case 1276
                    Text = "A customer or a supplier or an employee is linked with this  record."

                Case 1277
                    Text = "If you choose to delete this Group, Address-Group or Contact-Group links can't be re-done."

                ' Built from six pieces with one line break after the first sentence. The spaces
                ' at the joins are inside the pieces, including a doubled space before "Choose".
                Case 1278
                    Text = "The number you entered is an existing Address Nr. "
                    Text = Text & vbCrLf
                    Text = Text & "If you choose OK, the address of your customer/supplier will "
                    Text = Text & "be that address referred to by the new number. "
                    Text = Text & " Choose Cancel to use the number you entered and the address "
                    Text = Text & "you chose."

                ' The trailing spaces belong to the text and reach the caller unchanged.
                Case 1279
                    Text = "Kindly enter a path in your telcd.ini as to where your Swisscom CD is located.      "

                Case 1280
                    Text = "Kindly enter a key. Key should either be TEST_KEY or the key supplied "
                    ' The first piece ends with a space, so the joined text reads "supplied by
                    ' signing" on one line.
                    Text = Text & "by signing a contract."

                ' The text ends with several spaces after "PBDLL ID:", so a value appended by the
                ' caller appears after that gap.
                Case 1281
                    Text = "Error initializing DLL,     PBDLL ID:      "

                Case 1282
                    Text = "Kindly check the CD path and KEY entered. CD path should not be a network drive. CD path example: e:"

                Case 1283
                    Text = "Error in OpenSearch process."

                Case 1284
                    Text = "Search aborted!"

                Case 1285
                    Text = "Sorry no record to display"

                Case 1286
                    Text = "ADDRESS"

                Case 1287
                    Text = "FAX NUMBER"

                Case 1288
                    Text = "MOBILE NUMBER"

                Case 1289
                    Text = "Swisscom Key"

                Case 1290
                    Text = "Swisscom PBDLL Register Options"

                Case 1291
                    Text = "Swisscom Application"

                ' 2,147,483,647 is the largest value an Integer holds.
                Case 1292
                    Text = "Please enter a valid Nr. It should not be greater than 2,147,483,647. "
                    ' The first sentence keeps its trailing space before the line break, so the
                    ' first line ends with a space.
                    Text = Text & vbCrLf
                    Text = Text & "It should not be less than 10 or greater than 1000."

                Case 1293
                    Text = "If you choose to delete this Title/Salutation, Title-Salutation links can't be re-done."

                Case 1294
                    Text = "WEBSITE"

                Case 1295
                    Text = "EMAIL"

                ' Built by four appends to a Text that is empty on this path, so the result is the
                ' four pieces joined in order. The pieces carry their own spaces at the joins. The
                ' field names quoted here are the same strings as messages 2093, 2109 and 2120.
                Case 1296
                    Text &= "Kindly check the Sort Definition. If 'Adrmemo' and "
                    Text &= "'Adrgraphics' are present, please remove them from the "
                    Text &= "Sort Definition. "
                    Text &= "This particular filter will be sorted by Adrnum ASC."

                ' Appends to an empty Text, as in 1296. The pieces carry their own spaces at the
                ' joins. The field names quoted match messages 2166, 2177 and 2192.
                Case 1297
                    Text &= "Kindly check the Sort Definition. If 'Acomemo', "
                    Text &= "'Acographics', 'Date Entered', 'Entered By', 'Date Updated', "
                    Text &= "and 'Updated By' are present, please remove them from the "
                    Text &= "Sort Definition. "
                    Text &= "This particular filter will be sorted by Acokey ASC."


                Case 1298
                    Text = "Address Filter Error"

                Case 1299
                    Text = "Contact Filter Error"

                Case 1300
                    Text = "There's an error when registering to PB.DLL. "
                    ' The join relies on the space at the end of the first piece, and the result
                    ' is a single line.
                    Text = Text & "Please call our Hotline Nr. 555-0100."

                Case 1301
                    Text = "ADDITIONAL PLACE"

                Case 1302
                    Text = "TEXT AFTER ADDITIONAL PLACE"

                Case 1303
                    Text = "LINKED TELEPHONE NUMBER"

                Case 1304
                    Text = "TEXT FOR TELEPHONE LINK"

                ' Messages 1305 to 1315 describe fax and mobile entries in the same order: valid
                ' from, valid until, number, linked number and link text. Message 1310 is an extra
                ' "TEXT AFTER FAX".
                Case 1305
                    Text = "FAX NUMBER VALID FROM"

                Case 1306
                    Text = "FAX NUMBER VALID UNTIL"

                ' Same text as 1287, under its own key.
                Case 1307
                    Text = "FAX NUMBER"

                Case 1308
                    Text = "LINKED FOR FAX NUMBER"

                Case 1309
                    Text = "TEXT FOR FAX LINK"

                Case 1310
                    Text = "TEXT AFTER FAX"

                Case 1311
                    Text = "MOBILE PHONE VALID FROM"

                Case 1312
                    Text = "MOBILE PHONE VALID UNTIL"

                Case 1313
                    Text = "MOBILE PHONE"

                Case 1314
                    Text = "LINKED MOBILE PHONE NUMBER"

                Case 1315
                    Text = "TEXT FOR MOBILE PHONE LINK"

                Case 1316
                    Text = "ADDITIONAL FIELD"

                Case 1317
                    Text = "DELIVERY ZIP"

                Case 1318
                    Text = "DELIVERY PLACE"

                Case 1319
                    Text = "GLOBE ID"

                ' Same wording as 221, under its own key.
                Case 1320
                    Text = "Please enter a valid folder."

                Case 1321
                    Text = "The name that you're using is already existing.  Please enter another."

                Case 1322
                    Text = "Show Parents List"

                Case 1323
                    Text = "Show Children List"

                Case 1324
                    Text = "Link already existing. Please choose another address to link."

                Case 1325
                    Text = "Could not find associated browser."

                Case 1326
                    Text = "Browser Not Found"

                Case 1327
                    Text = "Web Page not opened."

                Case 1328
                    Text = "URL Failed"

                Case 1329
                    Text = "Address can't be a parent or a child of itself."

                Case 1330
                    Text = "Create New Document"

                Case 1331
                    Text = "Are you sure you want to send these addresses to msOutlook?"

                Case 1332
                    Text = "The addresses were already sent to msOutlook."

                Case 1333
                    Text = "Address Nr."

                ' The FOLLOW captions do not always match the captions at 1185 to 1216 exactly.
                ' For example, 1343, 1344 and 1346 end with the digit 2, so they cannot be built
                ' by adding a prefix to the earlier texts.
                Case 1334
                    Text = "FOLLOW NEW ENTRY"

                Case 1335
                    Text = "FOLLOW NAME"

                Case 1336
                    Text = "FOLLOW TEXT AFTER NAME"

                Case 1337
                    Text = "FOLLOW FIRSTNAME"

                Case 1338
                    Text = "FOLLOW TEXT AFTER FIRSTNAME"

                Case 1339
                    Text = "FOLLOW MAIDEN NAME"

                Case 1340
                    Text = "FOLLOW TEXT AFTER MAIDEN NAME"

                Case 1341
                    Text = "FOLLOW NAME OF HUSBAND"

                Case 1342
                    Text = "FOLLOW PROFESSION"

                Case 1343
                    Text = "FOLLOW TEXT AFTER PROFESSION2"

                Case 1344
                    Text = "FOLLOW STREET2"

                Case 1345
                    Text = "FOLLOW HOUSE NO."

                Case 1346
                    Text = "FOLLOW TEXT AFTER STREET2"

                Case 1347
                    Text = "FOLLOW POST OFFICE BOX"

                Case 1348
                    Text = "FOLLOW EXTENSION CITY"

                Case 1349
                    Text = "FOLLOW TEXT AFTER EXTENSION CITY"

                Case 1350
                    Text = "FOLLOW ZIP"

                Case 1351
                    Text = "FOLLOW CITY"

                Case 1352
                    Text = "FOLLOW VALID FROM"

                Case 1353
                    Text = "FOLLOW VALID TO"

                Case 1354
                    Text = "FOLLOW TEXT BEFORE PHONE"

                Case 1355
                    Text = "FOLLOW SIGN"

                Case 1356
                    Text = "FOLLOW AREA CODE"

                Case 1357
                    Text = "FOLLOW PHONE"

                Case 1358
                    Text = "FOLLOW NEW PHONE TEXT"

                Case 1359
                    Text = "FOLLOW NEW PHONE AREA CODE"

                Case 1360
                    Text = "FOLLOW NEW PHONE NO."

                Case 1361
                    Text = "FOLLOW TEXT AFTER PHONE"

                Case 1362
                    Text = "Outlook"

                Case 1363
                    Text = "Address"

                Case 1364
                    Text = "Contact"

                Case 1365
                    Text = "An error occurred while sending an email."

                Case 1366
                    Text = "Please configure the Outlook first."

                Case 1367
                    Text = "Do you really want to send this email?"

                Case 1368
                    Text = "An email was sent successfully."

                Case 1369
                    Text = "Please enter at least 1 email address."

                Case 1370
                    Text = "The file specified does not exist."

                Case 1371
                    Text = "Please give a valid path."

                ' Messages 1372 to 1388 are separate one-line descriptions of program start
                ' failures, each a complete sentence.
                Case 1372
                    Text = "Insufficient system memory or corrupt program file."

                Case 1373
                    Text = "File not found."

                Case 1374
                    Text = "Invalid path."

                Case 1375
                    Text = "Sharing or protection error."

                Case 1376
                    Text = "Separate data segments are required for each task."

                Case 1377
                    Text = "Insufficient memory to run the program."

                Case 1378
                    Text = "Incorrect windows version."

                Case 1379
                    Text = "Invalid program files."

                Case 1380
                    Text = "Program files requires a different operating system."

                Case 1381
                    Text = "Program requires MS-DOS 4.0"

                Case 1382
                    Text = "Unknown program file type."

                Case 1383
                    Text = "Window program does not support protected memory mode."

                Case 1384
                    Text = "Invalid use of data segments when a second instance of a program."

                Case 1385
                    Text = "Attempt to run a compressed program file."

                Case 1386
                    Text = "Invalid dynamic link library."

                Case 1387
                    Text = "Program requires windows 32-bit extension."

                Case 1388
                    Text = "Application to use could not be found."

                Case 1389
                    Text = "Please give a valid filename."

                Case 1390
                    Text = "Commit changes before closing?"

                Case 1391
                    Text = "Specified field does not exist."

                Case 1392
                    Text = "Exporting ..."

                Case 1393
                    Text = "The duplicate setting is empty."

                Case 1394
                    Text = "Are you sure you want to export the email addresses of your current selection to outlook?"

                Case 1395
                    Text = "Export email addresses to Outlook"

                ' The spaces after the colon are part of the text, so the addresses appended by
                ' the caller follow after that gap.
                Case 1396
                    Text = "The following email addresse(s) is invalid:      "

                Case 1397
                    Text = "Ordered"

                Case 1398
                    Text = "Invoiced"

                Case 1399
                    Text = "Creating new object is finished."

                Case 1400
                    Text = "Object was already created for this particular address."

                Case 1401
                    Text = "Invalid Object"

                Case 1402
                    Text = "Serial No."

                Case 1403
                    Text = "Memo"

                Case 1404
                    Text = "Default Address Nr."

                Case 1405
                    Text = "Default Customer Nr."

                Case 1406
                    Text = "Default Corr Nr."

                Case 1407
                    Text = "Prename"

                Case 1408
                    Text = "Do you really want to update all existing objects?"

                Case 1409
                    Text = "Updating all objects are finished."

                Case 1410
                    Text = "This entry will be deleted.  Would you like to continue?"

                Case 1411
                    Text = "Please give a Title for this link."

                Case 1412
                    Text = "You have not saved the Document Details yet. Would you like to save it before closing?"

                Case 1413
                    Text = "Error encountered while writing table."

                Case 1414
                    Text = "Error encountered while adding."

                Case 1415
                    Text = "One of the data to be imported already exists. Do you want to continue with the next data?"

                Case 1416
                    Text = "The file to create a new version from does not exist."

                ' Two lines: the notice, then the question.
                Case 1417
                    Text = "This link will be deleted. "
                    ' The first piece ends with a space before the line break, so the first line
                    ' ends in a space.
                    Text = Text & vbCrLf
                    Text = Text & "Would you like to continue?"

                Case 1418
                    Text = "Customer was created successfully."

                Case 1419
                    Text = "Supplier was created successfully."

                ' Messages 1420 and 1421 end with six trailing spaces that are returned as part of
                ' the text.
                Case 1420
                    Text = "A Customer was already created for this code.      "

                Case 1421
                    Text = "A Supplier was already created for this code.      "

                Case 1422
                    Text = "Create Customer"

                Case 1423
                    Text = "Create Supplier"

                Case 1424
                    Text = "Can't overwrite a read-only file. Please specify another file."

                Case 1425
                    Text = "The file specified cannot be overwritten. Please specify another file."

                Case 1426
                    Text = "File already exist. Would you like to open it, anyway."

                Case 1427
                    Text = "The document was closed but it was not saved."

                Case 1428
                    Text = "Not yet exported to msOutlook. "
                    ' The join relies on the trailing space of the first piece. Message 1429 holds
                    ' the contact version of the same question as one string.
                    Text = Text & "Do you want to create an entry of this address?"

                Case 1429
                    Text = "Not yet exported to msOutlook. Do you want to create an entry of this contact?"

                Case 1430
                    Text = "folder is not yet existing. Would you like to create said folder?"

                Case 1431
                    Text = "Select output file."

                ' The trailing spaces are part of the text. A number shown after it keeps that
                ' gap. 1433 is built the same way.
                Case 1432
                    Text = "Customer Nr.:      "

                Case 1433
                    Text = "Supplier Nr.:      "

                ' Messages 1434 to 1464 are identifier-like names without spaces, and the run
                ' continues at 2001 to 2092. Like every entry, each can be replaced by a language
                ' file value under its MESS key.
                Case 1434
                    Text = "Account"

                Case 1435
                    Text = "Anniversary"

                Case 1436
                    Text = "AssistantName"

                Case 1437
                    Text = "AssistantTelephoneNumber"

                Case 1438
                    Text = "BillingInformation"

                Case 1439
                    Text = "Birthday"

                Case 1440
                    Text = "Body"

                Case 1441
                    Text = "Business2TelephoneNumber"

                Case 1442
                    Text = "BusinessAddress"

                Case 1443
                    Text = "BusinessAddressCity"

                Case 1444
                    Text = "BusinessAddressCountry"

                Case 1445
                    Text = "BusinessAddressPostalCode"

                Case 1446
                    Text = "BusinessAddressPostOfficeBox"

                Case 1447
                    Text = "BusinessAddressState"

                Case 1448
                    Text = "BusinessAddressStreet"

                Case 1449
                    Text = "BusinessFaxNumber"

                Case 1450
                    Text = "BusinessHomePage"

                Case 1451
                    Text = "BusinessTelephoneNumber"

                Case 1452
                    Text = "CallbackTelephoneNumber"

                Case 1453
                    Text = "CarTelephoneNumber"

                Case 1454
                    Text = "Categories"

                Case 1455
                    Text = "Children"

                Case 1456
                    Text = "Class"

                Case 1457
                    Text = "Companies"

                Case 1458
                    Text = "CompanyAndFullName"

                Case 1459
                    Text = "CompanyLastFirstNoSpace"

                Case 1460
                    Text = "CompanyLastFirstSpaceOnly"

                Case 1461
                    Text = "CompanyMainTelephoneNumber"

                Case 1462
                    Text = "CompanyName"

                Case 1463
                    Text = "ComputerNetworkName"

                Case 1464
                    Text = "CustomerID"

                ' Messages 1465 to 1467 end with ": " so that a value can follow directly.
                Case 1465
                    Text = "Place, Time: "

                Case 1466
                    Text = "Header: "

                Case 1467
                    Text = "Footer: "

                Case 1468
                    Text = "Email sent successfully except "

                Case 1469
                    Text = "Copy Meeting"

                Case 1470
                    Text = "Meeting"

                Case 1471
                    Text = "None"

                Case 1472
                    Text = "Add Root"

                Case 1473
                    Text = "Dash is not allowed in creating code."

                Case 1474
                    Text = "No records to transfer."

                Case 1475
                    Text = "Transfer Successfull."

                Case 1476
                    Text = "Undo Done."

                Case 1477
                    Text = "Please select record which Position Type is Action"

                Case 1478
                    Text = "You already Undo this record"

                Case 1479
                    Text = "No Open Item on this record!"

                Case 1480
                    Text = "Folders"

                Case 1481
                    Text = "Root"

                Case 1482
                    Text = "Please Enter Code"

                Case 1483
                    Text = "Please select Parent Option button"

                Case 1484
                    Text = "The code you enter already exists."

                ' Messages 1485 and 1486 read as one sentence, with a count fitting between them.
                ' Message 1500 offers an alternative second half.
                Case 1485
                    Text = "You are about to delete"

                Case 1486
                    Text = "Records from Planning Schedule. Are you sure you want to do it?"

                Case 1487
                    Text = "Please select Meeting Leader"

                ' Messages 1488 to 1490 are three type words, and 1491 to 1496 are status words,
                ' including short forms such as "OKV" and "NOK".
                Case 1488
                    Text = "Action"

                Case 1489
                    Text = "Decision"

                Case 1490
                    Text = "Information"

                Case 1491
                    Text = "OK"

                Case 1492
                    Text = "OKV"

                Case 1493
                    Text = "NOK"

                Case 1494
                    Text = "Study"

                Case 1495
                    Text = "Process"

                Case 1496
                    Text = "Testing"

                Case 1497
                    Text = "Sent"

                Case 1498
                    Text = "CC/Absent"

                Case 1499
                    Text = "Meeting Leader"

                Case 1500
                    Text = "Record/s from Outlook Schedule. Are you sure you want to do it?"

                Case 1501
                    Text = "You are about to re-Synch Schedule to Outlook. Are you sure you want continue?"

                ' Uses {0} and {1}, not $$$ markers. These two stay in the returned text and must
                ' be filled by the caller, in the style of String.Format.
                Case 1502
                    Text = "Do you want to replace customer {0} to customer {1}?"

                ' Messages 1503 to 1505 and 1544 to 1547 are two independent sets of status words.
                Case 1503
                    Text = "Entered"

                Case 1504
                    Text = "Started"

                Case 1505
                    Text = "Closed"

                Case 1506
                    Text = "Deleting Order is not possible, record exist in TimeTracking"

                Case 1507
                    Text = "Setting will set to normal mivelor-form view, Do you want to continue?"

                Case 1508
                    Text = "Captured Order"

                Case 1509
                    Text = "Please RFID chip scan assign to order"

                Case 1510
                    Text = "Please RFID chip scan assign to Performance Type"

                Case 1511
                    Text = "Please RFID chip scan assign to Internal Project"

                Case 1512
                    Text = "Captured Performance Type"

                Case 1513
                    Text = "Captured Internal Project"

                Case 1514
                    Text = "Absent"

                Case 1515
                    Text = "Present"

                Case 1516
                    Text = "Please RFID chip scan to View Details"

                Case 1517
                    Text = "Welcome"

                ' Messages 1518 to 1525 end with a colon and no trailing space.
                Case 1518
                    Text = "Start of Work:"

                Case 1519
                    Text = "Current Order:"

                Case 1520
                    Text = "Balance:"

                Case 1521
                    Text = "Set Time:"

                Case 1522
                    Text = "Day Activity:"

                Case 1523
                    Text = "Assigned Order:"

                Case 1524
                    Text = "Previous Order:"

                Case 1525
                    Text = "Daily Total:"

                ' Same text as 69, under its own key.
                Case 1526
                    Text = "Close"

                Case 1527
                    Text = "For timekeeping please scan chip"

                Case 1528
                    Text = "For order entry, please scan barcode"

                Case 1529
                    Text = "Order closed"

                Case 1530
                    Text = "on that will be worked currently. please complete first all timeentries."

                ' Messages 1531 to 1543 are module names. Several are repeated elsewhere with the
                ' same wording: 3219, 3220, 3156 to 3159, 2397, 2398 and 3369.
                Case 1531
                    Text = "CRM"

                Case 1532
                    Text = "Stocks"

                Case 1533
                    Text = "Order"

                Case 1534
                    Text = "Service"

                Case 1535
                    Text = "Object"

                Case 1536
                    Text = "POS"

                Case 1537
                    Text = "DMS"

                Case 1538
                    Text = "Accounts Receivable"

                Case 1539
                    Text = "Accounts Payable"

                Case 1540
                    Text = "General Ledger"

                Case 1541
                    Text = "Salary"

                Case 1542
                    Text = "Fixed Asset"

                Case 1543
                    Text = "Book Keeping"

                Case 1544
                    Text = "Recent"

                Case 1545
                    Text = "Ongoing"

                Case 1546
                    Text = "Draft"

                Case 1547
                    Text = "Completed"

                ' Three lines separated by line breaks.
                Case 1548
                    Text = "STOP! DO NOT CONTINUE! SYSTEM ERROR! " & vbCrLf & "Number format does not correspond to the standard of Switzerland." & vbCrLf & "Please contact support."

                    '---------------------Outlook Fields-------------------------
                Case 2001
                    ' No number from 1549 to 2000 has a Case. Such a number returns an empty
                    ' string unless the language file supplies it.
                    Text = "Department"

                ' The three email groups run in steps of three. EmailN Address is 1999 + 3n,
                ' AddressType follows at +1 and DisplayName at +2, so Email2DisplayName is 2005 +
                ' 2 = 2007.
                Case 2002
                    Text = "Email1Address"

                Case 2003
                    Text = "Email1AddressType"

                Case 2004
                    Text = "Email1DisplayName"

                Case 2005
                    Text = "Email2Address"

                Case 2006
                    Text = "Email2AddressType"

                Case 2007
                    Text = "Email2DisplayName"

                Case 2008
                    Text = "Email3Address"

                Case 2009
                    Text = "Email3AddressType"

                Case 2010
                    Text = "Email3DisplayName"

                Case 2011
                    Text = "FileAs"

                Case 2012
                    Text = "FirstName"

                Case 2013
                    Text = "FormDescription"

                Case 2014
                    Text = "FTPSite"

                Case 2015
                    Text = "FullName"

                Case 2016
                    Text = "FullNameAndCompany"

                ' Same text as 119, under its own key.
                Case 2017
                    Text = "Gender"

                Case 2018
                    Text = "GovernmentIDNumber"

                Case 2019
                    Text = "Hobby"

                Case 2020
                    Text = "Home2TelephoneNumber"

                ' The address blocks share one order: Address, City, Country, PostalCode,
                ' PostOfficeBox, State, Street. Home is at 2021, Mailing at 2044, Other at 2062
                ' and Business at 1442, so OtherAddressState is 2062 + 5 = 2067.
                Case 2021
                    Text = "HomeAddress"

                Case 2022
                    Text = "HomeAddressCity"

                Case 2023
                    Text = "HomeAddressCountry"

                Case 2024
                    Text = "HomeAddressPostalCode"

                Case 2025
                    Text = "HomeAddressPostOfficeBox"

                Case 2026
                    Text = "HomeAddressState"

                Case 2027
                    Text = "HomeAddressStreet"

                Case 2028
                    Text = "HomeFaxNumber"

                Case 2029
                    Text = "HomeTelephoneNumber"

                Case 2030
                    Text = "Importance"

                Case 2031
                    Text = "Initials"

                Case 2032
                    Text = "InternetFreeBusyAddress"

                Case 2033
                    Text = "ASDNNumber"

                Case 2034
                    Text = "JobTitle"

                Case 2035
                    Text = "Journal"

                Case 2036
                    Text = "language"

                Case 2037
                    Text = "LastFirstAndSuffix"

                Case 2038
                    Text = "LastFirstNoSpace"

                Case 2039
                    Text = "LastFirstNoSpaceCompany"

                Case 2040
                    Text = "LastFirstSpaceOnly"

                Case 2041
                    Text = "LastFirstSpaceOnlyCompany"

                Case 2042
                    Text = "LastName"

                Case 2043
                    Text = "LastNameAndFirstName"

                Case 2044
                    Text = "MailingAddress"

                Case 2045
                    Text = "MailingAddressCity"

                Case 2046
                    Text = "MailingAddressCountry"

                Case 2047
                    Text = "MailingAddressPostalCode"

                Case 2048
                    Text = "MailingAddressPostOfficeBox"

                Case 2049
                    Text = "MailingAddressState"

                Case 2050
                    Text = "MailingAddressStreet"

                Case 2051
                    Text = "ManagerName"

                Case 2052
                    Text = "MessageClass"

                Case 2053
                    Text = "MiddleName"

                Case 2054
                    Text = "Mileage"

                Case 2055
                    Text = "MobileTelephoneNumber"

                Case 2056
                    Text = "NetMeetingAlias"

                Case 2057
                    Text = "NetMeetingServer"

                Case 2058
                    Text = "NickName"

                Case 2059
                    Text = "NoAging"

                Case 2060
                    Text = "OfficeLocation"

                Case 2061
                    Text = "OrganizationalIDNumber"

                Case 2062
                    Text = "OtherAddress"

                Case 2063
                    Text = "OtherAddressCity"

                Case 2064
                    Text = "OtherAddressCountry"

                Case 2065
                    Text = "OtherAddressPostalCode"

                Case 2066
                    Text = "OtherAddressPostOfficeBox"

                Case 2067
                    Text = "OtherAddressState"

                Case 2068
                    Text = "OtherAddressStreet"

                Case 2069
                    Text = "OtherFaxNumber"

                Case 2070
                    Text = "OtherTelephoneNumber"

                Case 2071
                    Text = "PagerNumber"

                Case 2072
                    Text = "PersonalHomePage"

                Case 2073
                    Text = "PrimaryTelephoneNumber"

                Case 2074
                    Text = "Profession"

                Case 2075
                    Text = "RadioTelephoneNumber"

                Case 2076
                    Text = "ReferredBy"

                Case 2077
                    Text = "SelectedMailing"

                Case 2078
                    Text = "Spouse"

                Case 2079
                    Text = "Subject"

                Case 2080
                    Text = "Suffix"

                Case 2081
                    Text = "TelexNumber"

                Case 2082
                    Text = "Title"

                Case 2083
                    Text = "TTYTDDTelephoneNumber"

                ' UserN is at 2083 + n for n from 1 to 4.
                Case 2084
                    Text = "User1"

                Case 2085
                    Text = "User2"

                Case 2086
                    Text = "User3"

                Case 2087
                    Text = "User4"

                Case 2088
                    Text = "UserCertificate"

                Case 2089
                    Text = "WebPage"

                Case 2090
                    Text = "YomiCompanyName"

                Case 2091
                    Text = "YomiFirstName"

                Case 2092
                    Text = "YomiLastName"

                ' Messages 2093 and 2094 return the same text.
                Case 2093
                    Text = "Adrnum"

                Case 2094
                    Text = "Adrnum"

                Case 2095
                    Text = "Adrtitle"

                Case 2096
                    Text = "Adrshon"

                Case 2097
                    Text = "Adraddr1"

                Case 2098
                    Text = "Adraddr2"

                Case 2099
                    Text = "Adraddr3"

                Case 2100
                    Text = "Adraddr4"

                Case 2101
                    Text = "Adrplace"

                Case 2102
                    Text = "Adrcount"

                Case 2103
                    Text = "Adrphone"

                Case 2104
                    Text = "AdrFax"

                Case 2105
                    Text = "Adrtelex"

                Case 2106
                    Text = "Adrcellu"

                Case 2107
                    Text = "Adrpager"

                Case 2108
                    Text = "Adrlang"

                Case 2109
                    Text = "Adrmemo"

                ' AdrcommN is at 2109 + n for n from 1 to 10, so Adrcomm10 is 2119.
                Case 2110
                    Text = "Adrcomm1"

                Case 2111
                    Text = "Adrcomm2"

                Case 2112
                    Text = "Adrcomm3"

                Case 2113
                    Text = "Adrcomm4"

                Case 2114
                    Text = "Adrcomm5"

                Case 2115
                    Text = "Adrcomm6"

                Case 2116
                    Text = "Adrcomm7"

                Case 2117
                    Text = "Adrcomm8"

                Case 2118
                    Text = "Adrcomm9"

                Case 2119
                    Text = "Adrcomm10"

                Case 2120
                    Text = "Adrgraphics"

                Case 2121
                    Text = "Adrnum2"

                Case 2122
                    Text = "Adrarea"

                Case 2123
                    Text = "Adrlettg"

                ' Adrdate1 to Adrdate5 are at 2123 + n. From 6 the run continues at 2144, so
                ' Adrdate6 to Adrdate16 are at 2138 + n, and Adrdate10 is 2148.
                Case 2124
                    Text = "Adrdate1"

                Case 2125
                    Text = "Adrdate2"

                Case 2126
                    Text = "Adrdate3"

                Case 2127
                    Text = "Adrdate4"

                Case 2128
                    Text = "Adrdate5"

                ' Adrnumfield1 to Adrnumfield5 are at 2128 + n. Numbers 6 to 8 are at 2154 + n,
                ' from 2160.
                Case 2129
                    Text = "Adrnumfield1"

                Case 2130
                    Text = "Adrnumfield2"

                Case 2131
                    Text = "Adrnumfield3"

                Case 2132
                    Text = "Adrnumfield4"

                Case 2133
                    Text = "Adrnumfield5"

                ' Adrcheck1 to Adrcheck5 are at 2133 + n. Adrcheck6 to Adrcheck10 are at 2149 + n,
                ' from 2155.
                Case 2134
                    Text = "Adrcheck1"

                Case 2135
                    Text = "Adrcheck2"

                Case 2136
                    Text = "Adrcheck3"

                Case 2137
                    Text = "Adrcheck4"

                Case 2138
                    Text = "Adrcheck5"

                Case 2139
                    Text = "Adrpagecall"

                Case 2140
                    Text = "Adrpagecall2"

                Case 2141
                    Text = "Adremail"

                Case 2142
                    Text = "Adrwebsite"

                Case 2143
                    Text = "Adrzipc"

                ' The second block of address dates starts here, separate from Adrdate1 to
                ' Adrdate5 at 2124 to 2128.
                Case 2144
                    Text = "Adrdate6"

                Case 2145
                    Text = "Adrdate7"

                Case 2146
                    Text = "Adrdate8"

                Case 2147
                    Text = "Adrdate9"

                Case 2148
                    Text = "Adrdate10"

                Case 2149
                    Text = "Adrdate11"

                Case 2150
                    Text = "Adrdate12"

                Case 2151
                    Text = "Adrdate13"

                Case 2152
                    Text = "Adrdate14"

                Case 2153
                    Text = "Adrdate15"

                Case 2154
                    Text = "Adrdate16"

                ' The second block of address checks runs from here to 2159.
                Case 2155
                    Text = "Adrcheck6"

                Case 2156
                    Text = "Adrcheck7"

                Case 2157
                    Text = "Adrcheck8"

                Case 2158
                    Text = "Adrcheck9"

                Case 2159
                    Text = "Adrcheck10"

                ' The second block of address number fields runs from here to 2162.
                Case 2160
                    Text = "Adrnumfield6"

                Case 2161
                    Text = "Adrnumfield7"

                Case 2162
                    Text = "Adrnumfield8"

                Case 2163
                    Text = "EntryID"

                Case 2164
                    Text = "Adrname"

                ' The Aco names from 2165 to 2228 follow the same grouping as the Adr names:
                ' comments, dates, number fields and checks, each split into a first and a later
                ' block.
                Case 2165
                    Text = "Aconum"

                Case 2166
                    Text = "Acokey"

                Case 2167
                    Text = "Acotitle"

                Case 2168
                    Text = "Acofirstn"

                Case 2169
                    Text = "Acolastn"

                Case 2170
                    Text = "Acoposi"

                Case 2171
                    Text = "Acophone"

                Case 2172
                    Text = "Acofax"

                Case 2173
                    Text = "Acotelex"

                Case 2174
                    Text = "Acocellu"

                Case 2175
                    Text = "Acopager"

                Case 2176
                    Text = "Acolettg"

                Case 2177
                    Text = "Acomemo"

                Case 2178
                    Text = "Acolang1"

                Case 2179
                    Text = "Acolang2"

                ' AcocommN is at 2179 + n for n from 1 to 10.
                Case 2180
                    Text = "Acocomm1"

                Case 2181
                    Text = "Acocomm2"

                Case 2182
                    Text = "Acocomm3"

                Case 2183
                    Text = "Acocomm4"

                Case 2184
                    Text = "Acocomm5"

                Case 2185
                    Text = "Acocomm6"

                Case 2186
                    Text = "Acocomm7"

                Case 2187
                    Text = "Acocomm8"

                Case 2188
                    Text = "Acocomm9"

                Case 2189
                    Text = "Acocomm10"

                Case 2190
                    Text = "Aconomail"

                Case 2191
                    Text = "Aconum2"

                Case 2192
                    Text = "Acographics"

                ' Messages 2193 to 2197 begin with the digit 1, unlike Acodate6 to Acodate16 at
                ' 2210 to 2220. The exact spelling shown is what is returned.
                Case 2193
                    Text = "1Acodate1"

                Case 2194
                    Text = "1Acodate2"

                Case 2195
                    Text = "1Acodate3"

                Case 2196
                    Text = "1Acodate4"

                Case 2197
                    Text = "1Acodate5"

                ' Aconumfield1 to Aconumfield5 are at 2197 + n. Numbers 6 to 8 are at 2220 + n,
                ' from 2226.
                Case 2198
                    Text = "Aconumfield1"

                Case 2199
                    Text = "Aconumfield2"

                Case 2200
                    Text = "Aconumfield3"

                Case 2201
                    Text = "Aconumfield4"

                Case 2202
                    Text = "Aconumfield5"

                ' Acocheck1 to Acocheck5 are at 2202 + n. Acocheck6 to Acocheck10 are at 2215 + n,
                ' from 2221.
                Case 2203
                    Text = "Acocheck1"

                Case 2204
                    Text = "Acocheck2"

                Case 2205
                    Text = "Acocheck3"

                Case 2206
                    Text = "Acocheck4"

                Case 2207
                    Text = "Acocheck5"

                Case 2208
                    Text = "Acoemail"

                Case 2209
                    Text = "Acowebsite"

                ' Acodate6 to Acodate16 are at 2204 + n, so Acodate10 is 2214.
                Case 2210
                    Text = "Acodate6"

                Case 2211
                    Text = "Acodate7"

                Case 2212
                    Text = "Acodate8"

                Case 2213
                    Text = "Acodate9"

                Case 2214
                    Text = "Acodate10"

                Case 2215
                    Text = "Acodate11"

                Case 2216
                    Text = "Acodate12"

                Case 2217
                    Text = "Acodate13"

                Case 2218
                    Text = "Acodate14"

                Case 2219
                    Text = "Acodate15"

                Case 2220
                    Text = "Acodate16"

                ' The second block of Aco checks runs from here to 2225.
                Case 2221
                    Text = "Acocheck6"

                Case 2222
                    Text = "Acocheck7"

                Case 2223
                    Text = "Acocheck8"

                Case 2224
                    Text = "Acocheck9"

                Case 2225
                    Text = "Acocheck10"

                ' The second block of Aco number fields runs from here to 2228.
                Case 2226
                    Text = "Aconumfield6"

                Case 2227
                    Text = "Aconumfield7"

                Case 2228
                    Text = "Aconumfield8"

                Case 2229
                    Text = "Please enter a filename for the new document:"
                ' Messages 2230 to 2278 use a second set of contact names with a different scheme.
                ' For example, 2238 "BusinessStreet" stands beside 1448 "BusinessAddressStreet".
                Case 2230
                    Text = "Index"
                Case 2231
                    Text = "CreateTime"
                Case 2232
                    Text = "ModifiedTime"
                ' Same text as 2163, under its own key.
                Case 2233
                    Text = "EntryID"
                ' Messages 2234, 2235 and 2237 have the same text as 2012, 2042 and 2034.
                Case 2234
                    Text = "FirstName"
                Case 2235
                    Text = "LastName"
                Case 2236
                    Text = "Company"
                Case 2237
                    Text = "JobTitle"
                Case 2238
                    Text = "BusinessStreet"
                Case 2239
                    Text = "BusinessPostalCode"
                Case 2240
                    Text = "BusinessCity"
                Case 2241
                    Text = "BusinessState"
                Case 2242
                    Text = "BusinessCountry"
                Case 2243
                    Text = "HomeStreet"
                Case 2244
                    Text = "HomePostalCode"
                Case 2245
                    Text = "HomeCity"
                Case 2246
                    Text = "HomeState"
                Case 2247
                    Text = "HomeCountry"
                Case 2248
                    Text = "OtherStreet"
                Case 2249
                    Text = "OtherPostalCode"
                Case 2250
                    Text = "OtherCity"
                Case 2251
                    Text = "OtherState"
                Case 2252
                    Text = "OtherCountry"
                Case 2253
                    Text = "HomePhone"
                Case 2254
                    Text = "MobilePhone"
                Case 2255
                    Text = "BusinessPhone"
                Case 2256
                    Text = "BusinessFax"
                Case 2257
                    Text = "Business2Phone"
                Case 2258
                    Text = "PrimaryPhone"
                Case 2259
                    Text = "Home2Phone"
                Case 2260
                    Text = "RadioPhone"
                Case 2261
                    Text = "CallbackPhone"
                Case 2262
                    Text = "CarPhone"
                Case 2263
                    Text = "OtherPhone"
                Case 2264
                    Text = "PagerPhone"
                Case 2265
                    Text = "ISDNPhone"
                Case 2266
                    Text = "AssistantPhone"
                Case 2267
                    Text = "TTYTTDPhone"
                Case 2268
                    Text = "CompanyMainPhone"
                Case 2269
                    Text = "PrimaryFax"
                Case 2270
                    Text = "HomeFax"
                Case 2271
                    Text = "EmailPrivate"
                Case 2272
                    Text = "EmailBusiness"
                Case 2273
                    Text = "EmailOther"
                Case 2274
                    Text = "WebPagePrivate"
                Case 2275
                    Text = "WebPageBusiness"
                Case 2276
                    Text = "WebPageOther"
                ' Same text as 1403, under its own key.
                Case 2277
                    Text = "Memo"
                Case 2278
                    Text = "SoundPath"


                ' The text ends with ": " and no marker, so the checklist number follows from
                ' outside.
                Case 2279
                    Text = "Freezing Quantity on Hand.  The Checklist Nr. will be: "

                Case 2280
                    Text = "There are no Items satisfying this criteria."

                Case 2281
                    Text = "Please provide data for the selected sort criteria."

                Case 2282
                    Text = "Now freezing Quantity on Stock for all items in the current page."

                Case 2283
                    Text = "This code has been used.  Please enter another."

                Case 2284
                    Text = "Please enter a valid ABC Code."

                Case 2285
                    Text = "Please enter a valid Item Nr."

                Case 2286
                    Text = "Please enter a Start Date that comes before the End Date."

                Case 2287
                    Text = "There are no transactions."

                Case 2288
                    Text = "Supplier Nr. not found."

                Case 2289
                    Text = "Quantity counted will now be written AS Quantity on Hand."

                Case 2290
                    Text = "Only for the current page."

                ' The text ends with "for " and a space. Message 2461 has the same ending, with
                ' slightly different words before it.
                Case 2291
                    Text = "Please define a report for "

                Case 2292
                    Text = "Please run the Address Module for this company first."

                Case 2293
                    Text = "An error may occur during the process."

                Case 2294
                    Text = "Be sure that the field types are the same."

                ' Messages 2295 and 2296 form one sentence, and the trailing spaces keep the words
                ' apart when joined.
                Case 2295
                    Text = "Be sure that numeric fields in the destination file "

                Case 2296
                    Text = "are linked to numeric fields from the source. "

                Case 2297
                    Text = "Be sure that fields in the text file match that of the database, in type and order. "

                Case 2298
                    Text = "Be sure that there are no headings or blank lines in the text file. "

                Case 2299
                    Text = "Do you want to continue?"

                Case 2300
                    Text = "File already exists. Overwrite (Y/N)?"

                Case 2301
                    Text = "This may take a long time."

                ' "Import" and "Export" pair with 2304 "was successful." and 2338 "was not
                ' successful." to form a sentence.
                Case 2302
                    Text = "Import"

                Case 2303
                    Text = "Export"

                Case 2304
                    Text = "was successful."

                Case 2305
                    Text = "Given fieldname already exists. "

                Case 2306
                    Text = "Please enter a valid Quantity."

                Case 2307
                    Text = "Footer Message."

                Case 2308
                    Text = "Code already exists."

                Case 2309
                    Text = "Please enter a valid Supplier Number."

                Case 2310
                    Text = "Please enter a valid Purchase Price."

                Case 2311
                    Text = "Please enter a valid Group Number."

                Case 2312
                    Text = "Please enter a valid Factor."

                Case 2313
                    Text = "Please enter a valid Discount Group Number."

                Case 2314
                    Text = "Please give at least one detail."

                Case 2315
                    Text = "Proceeding will remove the existing details."

                Case 2316
                    Text = "Please enter a valid Set Number."

                Case 2317
                    Text = "Only 3 levels of sets are allowed. Please enter another Article Nr."

                Case 2318
                    Text = "There are prices for items to be updated."

                Case 2319
                    Text = "Do you want to update them now?"

                Case 2320
                    Text = "Please give an Item Nr. followed by question mark(s)."

                Case 2321
                    Text = "No suggestion for the given criterion."

                Case 2322
                    Text = "Please enter the Revenue Account Number to use."

                Case 2323
                    Text = "This Discount Group is currently used by an Article Group."

                Case 2324
                    Text = "(10 characters only)"

                Case 2325
                    Text = "Do you want to enter items automatically?"

                Case 2326
                    Text = "The set you entered may not have any details."

                Case 2327
                    Text = "There are not enough items on stock to have this quantity."

                Case 2328
                    Text = "This Article / Set is a set member."

                Case 2329
                    Text = "You have to delete it first from the set where it belongs."

                Case 2330
                    Text = "There is already an existing Item Nr. for this set."

                Case 2331
                    Text = "This cannot be deleted."

                Case 2332
                    Text = "There are no Updated Price Adjustments to remove."

                Case 2333
                    Text = "There is no item with the given Supplier Nr."

                Case 2334
                    Text = "Updated records cannot be edited."

                Case 2335
                    Text = "Supplier is not in the Address table."

                Case 2336
                    Text = "This transaction would create a negative quantity on hand. "

                Case 2337
                    Text = "There is no substitute supplier."

                Case 2338
                    Text = "was not successful."

                Case 2339
                    Text = "Items delivered are more than items ordered. "

                Case 2340
                    Text = "Proceeding will remove the group you have just saved."

                Case 2341
                    Text = "Given Item is not a set."

                Case 2342
                    Text = "Number of copies must be greater than zero."

                Case 2343
                    Text = "Starting point must be greater than zero."

                Case 2344
                    Text = "Please enter a price."

                Case 2345
                    Text = "Discount must be lesser than 100."

                Case 2346
                    Text = "Error encountered while freezing the quantity. "

                Case 2347
                    Text = "One of the data to be imported already exists. Do you want to continue with the next data? "

                Case 2348
                    Text = "The Table needed for this report has not been properly created.  The report will show unpredictable errors."

                Case 2349
                    Text = "Error encountered while launching of Report."

                Case 2350
                    Text = "Please enter a Code."

                Case 2351
                    Text = "Please enter an Account Nr to use."

                Case 2352
                    Text = "Dispos. Qty."

                Case 2353
                    Text = "It has a negative quantity. Do you want to continue?"

                Case 2354
                    Text = "Error encountered while copying."

                Case 2355
                    Text = "Error while undoing."

                Case 2356
                    Text = "Undo will remove all processings done with this Order.  Do you want to proceed?"

                Case 2357
                    Text = "Do you really want to Undo this order?"

                Case 2358
                    Text = "Undo is not possible in this Order since it is not booked and received yet."

                ' Ends without a value, so the quantity follows the text.
                Case 2359
                    Text = "The current quantity on hand is"

                Case 2360
                    Text = "Do you want to update Selling Prices automatically?"

                Case 2361
                    Text = "Are you sure you want to update Set Prices?"

                Case 2362
                    Text = "Error encountered while creating the table."

                Case 2363
                    Text = "It is being used by an existing filter."

                ' Messages 2364 to 2368 are list names. "Article Groups" appears again at 3564.
                Case 2364
                    Text = "Items"

                Case 2365
                    Text = "Supplier"

                Case 2366
                    Text = "Article Groups"

                Case 2367
                    Text = "Sets"

                Case 2368
                    Text = "Discount Groups"

                ' Ends with "Error : ", so the error text is placed after it. Message 2453 has the
                ' same ending.
                Case 2369
                    Text = "Cannot print the report. Error : "

                Case 2370
                    Text = "Please call our Hotline Nr 555-0100."

                Case 2371
                    Text = "Links to this Article Group would be deleted and could not be re-done."

                Case 2372
                    Text = "The valid entry is from 10 to 1000."

                Case 2373
                    Text = "There are no transactions for this item."

                Case 2374
                    Text = "Please enter an Article Group."

                Case 2375
                    Text = "Please enter a percentage value."

                Case 2376
                    Text = "You are about to change the Item Prices."

                ' Messages 2377 and 2378 form one sentence around an order number and a target.
                ' Both end with a space.
                Case 2377
                    Text = "Purchase Order number "

                Case 2378
                    Text = "has been successfully exported to "

                Case 2379
                    Text = "Please give at least one field to display."

                Case 2380
                    Text = "Field definition has been successfully saved."

                Case 2381
                    Text = "Error encountered while exporting to file"

                Case 2382
                    Text = "Not a valid directory. Please define a valid one."

                Case 2383
                    Text = "Discount Level"

                Case 2384
                    Text = "Factor Level"

                Case 2385
                    Text = "This will update the Disposable Quantity of All Items."

                Case 2386
                    Text = "Done..."

                Case 2387
                    Text = "Are the set price calculation options OK?"

                Case 2388
                    Text = "Microsoft Word Application is not properly setup."

                Case 2389
                    Text = "There are no records to process."

                Case 2390
                    Text = "Do you really want to save the delivery entries that you just made?"

                Case 2391
                    Text = "Error encountered while updating."

                Case 2392
                    Text = "Selected Order has been processed.  Could not proceed with desired operation."

                Case 2393
                    Text = "Quotation"

                Case 2394
                    Text = "Ordered By"

                Case 2395
                    Text = "Commision"

                Case 2396
                    Text = "Delivery Date"

                ' Messages 2397 and 2398 have the same text as 1533 and 1532.
                Case 2397
                    Text = "Order"

                Case 2398
                    Text = "Stocks"

                Case 2399
                    Text = "This will zero-out the backlog quantities.  Do you want to proceed?"

                Case 2400
                    Text = "Test"

                Case 2401
                    Text = "Do you really want to set all items AS delivered?"

                Case 2402
                    Text = "The total quantity in split schedule is not equal to the Order Line quantity.Please make it sure that they are equal or else, entries in split quantity will be deleted."

                Case 2403
                    Text = "Error Encountered while deleting records from TempOrderSchedule."

                Case 2404
                    Text = "Customer Nr. not found."

                Case 2405
                    Text = "Customer is not in the Address table."

                Case 2406
                    Text = "The total Done Quantity will now be greater than the Order Quantity. Please check."

                Case 2407
                    Text = "Please enter a Reportname."

                Case 2408
                    Text = "Do you want to change/recalculate the prices?"

                Case 2409
                    Text = "Production Order Transaction"

                Case 2410
                    Text = "Schedule of the positions are not the same.Would you like to continue?Would you like to change equal to the new delivery date?"

                Case 2411
                    Text = "Do you want to change it also to the same date within purchase orderdetails?"

                Case 2412
                    Text = "An error occur while creating temp table."

                Case 2413
                    Text = "Updating delivery date is done."

                ' The "Language n Unit" texts are not contiguous: 2414, then 2418 and 2419.
                Case 2414
                    Text = "Language 1 Unit"

                Case 2415
                    Text = "Done"

                Case 2416
                    Text = "An error occur while opening the shop database."

                Case 2417
                    Text = "There are no items found."

                Case 2418
                    Text = "Language 2 Unit"

                Case 2419
                    Text = "Language 3 Unit"

                Case 2420
                    Text = "PT in Weeks"

                Case 2421
                    Text = "Could not connect to the remote server."

                Case 2422
                    Text = "Error connecting to database."

                Case 2423
                    Text = "Products Description"

                Case 2424
                    Text = "Products Name"

                Case 2425
                    Text = "Field linking has been successfully saved."

                Case 2426
                    Text = "Please enter a Name to use for this report."

                Case 2427
                    Text = "The name that you're using is already existing. Please enter another."

                Case 2428
                    Text = "Please select a Report File for this Report Name."

                Case 2429
                    Text = "Please enter a valid Article Group."

                Case 2430
                    Text = "Please enter a valid Unit."

                Case 2431
                    Text = "Order Transaction"

                Case 2432
                    Text = "Purchase Transaction"

                Case 2433
                    Text = "Inventory Transaction"

                Case 2434
                    Text = "Inwards/Outwards Transaction"

                Case 2435
                    Text = "Quantity on different locations is not equal to Quantity on Hand."

                Case 2436
                    Text = "Cannot transfer. Desired quantity to transfer is greater than the quanity on location."

                Case 2437
                    Text = "The program will now go through the database structure. This may take a long time. Would you want to do it?"

                Case 2438
                    Text = "The application might not behave correctly if you go on in using it."

                Case 2439
                    Text = "Processing function:"

                Case 2440
                    Text = "Do you really want to cancel this operation?"

                Case 2441
                    Text = "Please enter a Parent."

                Case 2442
                    Text = "File already exist. Would you like to open it anyway?"

                ' The text starts in lower case with no subject, so the name of what is already
                ' open has to precede it.
                Case 2443
                    Text = "is already opened. It will be activated."

                Case 2444
                    Text = "Its Purchase Price 1 was changed. Do you want to update the Set prices?"

                Case 2445
                    Text = "Factor"

                Case 2446
                    Text = "Serial Number already exists. Please enter another."

                Case 2447
                    Text = "Do you want to add quantity to Inventory?"

                Case 2448
                    Text = "Minutes"

                Case 2449
                    Text = "Ordered quantity is greater than quantity on hand. Do you want to continue? "

                Case 2450
                    Text = "An error occured while opening Outlook Application."

                Case 2451
                    Text = "The font setting of the items shown on the grid will be changed to the selected settings. "

                Case 2452
                    Text = "Do you really want to delete this Template?"

                Case 2453
                    Text = "Error occured during copying. Error : "

                Case 2454
                    Text = "Do you really want to apply the reserved settings on all existing items?"

                Case 2455
                    Text = "Do you really want to delete the selected records?"

                Case 2456
                    Text = "No. of mivelor user is greater than allowed users.Please call our Hotline Nr. 555-0100. Enter the given password below."

                Case 2457
                    Text = "Password is incorrect. You are not allowed to run this application."

                Case 2458
                    Text = "Please enter a user."

                Case 2459
                    Text = "Please enter a Name."

                Case 2460
                    Text = "Please enter a valid Item Price."

                Case 2461
                    Text = "Please define report for "

                Case 2462
                    Text = "Current line item already processed.  Could not proceed with desired operation."

                Case 2463
                    Text = "Proceed to set all order items AS delivered?"

                Case 2464
                    Text = "Order Quantity is zero.  Will not process this line item."

                Case 2465
                    Text = "Order line item already set AS delivered."

                Case 2466
                    Text = "Proceed to set line item AS delivered?"

                Case 2467
                    Text = "Invoice Journal Nr. not found.  Please enter another."

                Case 2468
                    Text = "Please enter a valid Journal Nr."

                Case 2469
                    Text = "This item does not have a VAT Category.  Please select another."

                Case 2470
                    Text = "Items with inclusive VAT are not allowed in this order."

                Case 2471
                    Text = "Items with exclusive VAT are not allowed in this order."

                Case 2472
                    Text = "Select Items with valid VAT Categories."

                Case 2473
                    Text = "Undo is not possible in this Order since it already has been booked to the A/R Module."

                Case 2474
                    Text = "Do you really want to save the delivery entries that you've just made?"

                Case 2475
                    Text = "The Quantity you entered would result to a Delivered Quantity greater than what was Ordered."

                Case 2476
                    Text = "Please enter a valid Invoice Nr."

                Case 2477
                    Text = "This Customer already has entries and could not be deleted."

                Case 2478
                    Text = "This record already exist."

                Case 2479
                    Text = "Please enter a price or discount."

                Case 2480
                    Text = "Enter a valid Serial No."

                Case 2481
                    Text = "Order has been changed.  Save Changes before closing?"

                Case 2482
                    Text = "Do you want to save the labels you've changed? "

                Case 2483
                    Text = "Recalculation needed for the Order Details.  Recalculate? "

                Case 2484
                    Text = "Customer Details has been changed.  Save Changes before closing?"

                Case 2485
                    Text = "Do you really want to fill-in order backlogs? "

                Case 2486
                    Text = "Please enter first a valid default shipment cost account and default discount account under Main Menu Tools : Option. "

                Case 2487
                    Text = "There are no Orders that can satisfy the conditions."

                ' Two sentences appended in one text. The second starts right after the first
                ' period.
                Case 2488
                    Text = "The Wizard could not continue since there are no Orders that satisfy the criteria."
                    Text = Text & "You can either go back to Step 1, or Cancel the wizard."

                Case 2489
                    Text = "Please select different VAT Categories."

                Case 2490
                    Text = "Inclusive and Exclusive VAT Categories can't be selected together."

                ' Same structure as 2488, with "Step 3" in the second sentence.
                Case 2491
                    Text = "The Wizard could not continue since there are no Orders that satisfy the criteria."
                    Text = Text & "You can either go back to Step 3, or Cancel the wizard."

                Case 2492
                    Text = "Error encountered while Creating Single Invoice."

                Case 2493
                    Text = "The Header must be saved first "

                Case 2494
                    Text = "Deliveries have been made for this item."

                ' Ends with "to:", so the lower bound follows the text.
                Case 2495
                    Text = "Deliveries have been made for this item.  Please enter a value which is greater than or equal to:"

                Case 2496
                    Text = "Report file selected does not exist or is invalid.  Kindly select another."

                Case 2497
                    Text = "Processing Orders..."

                Case 2498
                    Text = "Processing Single Invoices..."

                Case 2499
                    Text = "No Orders found for creation of Single Invoice."

                Case 2500
                    Text = "Kindly enter the Account to use for Deposit entries on the Options form."

                ' Messages 2501 to 2507 are number labels that end with "Nr." and no colon.
                ' Message 3068 has the same text as 2501.
                Case 2501
                    Text = "Order Nr."

                Case 2502
                    Text = "Quotation Nr."

                Case 2503
                    Text = "Confirmation Nr."

                Case 2504
                    Text = "Delivery Note Nr."

                Case 2505
                    Text = "Invoice Nr."

                Case 2506
                    Text = "Credit Note Nr."

                Case 2507
                    Text = "Purchase Nr."

                Case 2508
                    Text = "Select Delivery Nos. to be invoiced."

                Case 2509
                    Text = "Please select a valid Address."

                Case 2510
                    Text = "This Customer Nr. is already used. Please enter another."

                Case 2511
                    Text = "Boni Desc."

                Case 2512
                    Text = "Credit Line"

                Case 2513
                    Text = "OP"

                Case 2514
                    Text = "Voucher Nr. already exists. Please set the starting Voucher Nr. under Setup Options."

                Case 2515
                    Text = "This order is included in a Single Invoice. You have to undo it first in a Single Inoice List form before you can undo this order."

                Case 2516
                    Text = "Order by"

                Case 2517
                    Text = "Please run the Stocks module for this company first."

                ' Same wording as 2370, under its own key.
                Case 2518
                    Text = "Please call our Hotline Nr 555-0100."

                Case 2519
                    Text = "Subtotal"

                Case 2520
                    Text = "Error encountered while opening file.  Please check."

                Case 2521
                    Text = "Finished exporting quotation to file: "

                Case 2522
                    Text = "Undo will remove this Single Invoice from the list. Do you want to proceed?"

                Case 2523
                    Text = "Do you really want to Undo this Single Invoice?"

                Case 2524
                    Text = "The Purchase Nr. for this would be "

                Case 2525
                    Text = "Finished making a Purchase Order copy."

                Case 2526
                    Text = "This Order has already a Purchase Copy with Nr(s)."

                Case 2527
                    Text = "Do you want to make another copy?"

                Case 2528
                    Text = "Item Nr. already exist. Please enter another."

                Case 2529
                    Text = "Addresses"

                Case 2530
                    Text = "Customers"

                Case 2531
                    Text = "Orders"

                Case 2532
                    Text = "Deliveries"

                Case 2533
                    Text = "Statistics Report"

                Case 2534
                    Text = "Please enter a FROM Date which is earlier than the TO Date."

                Case 2535
                    Text = "Please enter a Report Name."

                Case 2536
                    Text = "Ordered quantity is greater than quantity on hand of its Set Members.Do you want to continue?"

                Case 2537
                    Text = "Shipping Cost"

                Case 2538
                    Text = "Discount"

                Case 2539
                    Text = "Please enter a date that does not belong to the previous ranges."

                Case 2540
                    Text = "Budget"

                Case 2541
                    Text = "Invoiced Orders"

                Case 2542
                    Text = "Single Invoice is already been booked to the A/R Module. Do you still want to undo it?"

                Case 2543
                    Text = "Single Invoices w/o VAT"

                Case 2544
                    Text = "Customer"

                Case 2545
                    Text = "Booked"

                Case 2546
                    Text = "Total Weight"

                Case 2547
                    Text = "Order By 2"

                ' Messages 2548 to 2553 each name one step that failed on the same temporary
                ' table, and 2403 covers deleting from it.
                Case 2548
                    Text = "Error Encountered while creating TempOrderSchedule."

                Case 2549
                    Text = "Error Encountered while opening TempOrderSchedule."

                Case 2550
                    Text = "Error Encountered while selecting records from stocks."

                Case 2551
                    Text = "Error Encountered while adding record(s) to TempOrderSchedule."

                Case 2552
                    Text = "Error Encountered while selecting records from TempOrderSchedule."

                Case 2553
                    Text = "Error Encountered while selecting records from TempOrderSchedule order by Ranks."

                Case 2554
                    Text = "There are no Order lines to process."

                Case 2555
                    Text = "Are you sure that you want to proceed with the Production Orders?"

                Case 2556
                    Text = "Please note that the associated Production Orders will also be deleted."

                Case 2557
                    Text = "This Partial Invoice has already been booked to the A/R and can't be undone."

                Case 2558
                    Text = "This Order can't be opened because the Customer has been flagged as Inactive."

                Case 2559
                    Text = "This Order can't be opened because the Customer has been flagged as locked."

                Case 2560
                    Text = "This Defective Item can't be opened because the Customer has been flagged as Inactive."

                Case 2561
                    Text = "This Defective Item can't be opened because the Customer has been flagged as Locked."

                ' Two markers, the first argument in the first parentheses and the second in the
                ' other.
                Case 2562
                    ' With one argument the second place shows "???". ShowMessage(2562, "100")
                    ' returns "You are about to linked Orders of customer (100) to customer
                    ' (???).".
                    Text = "You are about to linked Orders of customer ($$$1) to customer ($$$2)."

                ' One marker inside the parentheses.
                Case 2563
                    Text = "Do you want to delete customer ($$$1) which have no Orders at the moment."

                Case 2564
                    Text = "Import successful."

                Case 2565
                    Text = "Rental Invoices successfully created."

                Case 2566
                    Text = "Connection to MySQL is not successfull. Other features may not work correctly."

                Case 2567
                    Text = "CreditNote"

                Case 2568
                    Text = "Do you want to locate the database?"

                Case 2569
                    Text = "Locate Company Database."

                Case 2570
                    Text = "This customer is locked. No new order can be created for a locked customer."

                Case 2571
                    Text = "Highest Reminder Level"

                Case 2572
                    Text = "This will undo Order with new Status. Do you want to proceed?"

                Case 2573
                    Text = "There is no addresses to print."

                Case 2574
                    Text = "Select path where the document files will be placed."

                Case 2575
                    Text = "Free"

                Case 2576
                    Text = "Like"

                Case 2577
                    Text = "Please select a valid file."

                Case 2578
                    Text = "Please checked. This item has been entered AS defective before."

                Case 2579
                    Text = "The specified Single Delivery Note Nr is not found."

                Case 2580
                    Text = "Please select Defective Items to be included."

                Case 2581
                    Text = "Undo will remove all processings done with this Defective Item.  Do you want to proceed."

                Case 2582
                    Text = "Do you really want to Undo this Defective Item?"

                Case 2583
                    Text = "Please select a supplier."

                Case 2584
                    Text = "Are all data you have enter for this order correct?"

                Case 2585
                    Text = "VAT Code to be replaced must be different."

                Case 2586
                    Text = "Please enter an inclusive VAT Code."

                Case 2587
                    Text = "Please enter an exclusive VAT Code."

                Case 2588
                    Text = "Do you really want to Undo this Partial Invoice?"

                Case 2589
                    Text = "ABC Code"

                Case 2590
                    Text = "Paid Cash"

                Case 2591
                    Text = "New delivery is greater than quantity on hand. Do you want to continue?"

                ' Messages 2592 to 2594 are three output target names.
                Case 2592
                    Text = "Window"

                Case 2593
                    Text = "Printer"

                Case 2594
                    Text = "RTF"

                Case 2595
                    Text = "Please enter valid and existing Order Template."

                Case 2596
                    Text = "Place"

                ' Messages 2597 to 2601 hold singular and plural time units. "Minutes" is stored
                ' separately at 2448.
                Case 2597
                    Text = "Minute"

                Case 2598
                    Text = "Hour"

                Case 2599
                    Text = "Hours"

                Case 2600
                    Text = "Days"

                Case 2601
                    Text = "Weeks"

                Case 2602
                    Text = "Overdue"

                Case 2603
                    Text = "Reminder"

                Case 2604
                    Text = "Order - Link Company Transaction"

                Case 2605
                    Text = "Summary"

                Case 2606
                    Text = "Campaign from MailChimp was successfully synch to Mivelor Campaign"

                Case 2607
                    Text = "API key was not found. Please enter it in the options under CRM => Default Folder or directly here:"

                Case 2608
                    Text = "Campaign Successfully created, You can now continue to work on campaign in Mailchimp"

                Case 2609
                    Text = "Address Successfully Exported to MailChimp"

                Case 2610
                    Text = "Campaign was Deleted in MailChimp, Do you also want to Delete it on Mivelor?"

                ' Ends with a colon, so the update name follows the text.
                Case 2611
                    Text = "Would you like to install following Update:"
                ' No number from 2612 to 3000 has a Case. Such a number returns an empty string
                ' unless the language file supplies it.
                Case 3001
                    Text = "Please enter another Address Group. This group has no customer."

                Case 3002
                    Text = "Orders to be created:"

                Case 3003
                    Text = "Shipment"

                Case 3004
                    Text = "Deposit"

                Case 3005
                    Text = "Longlife"

                Case 3006
                    Text = "Van Roof"

                Case 3007
                    Text = "Protec Swiss"

                Case 3008
                    Text = "Van Protect"

                Case 3009
                    Text = "Diverse Artikel"

                Case 3010
                    Text = "Checking Import File to use"

                Case 3011
                    Text = "Error Encountered while creating TempCAD."

                Case 3012
                    Text = "Error Encountered while deleting records from TempCAD."

                Case 3013
                    Text = "Error Encountered while opening TempCAD."

                Case 3014
                    Text = "Opening Import File to use"

                Case 3015
                    Text = "Closing Import File to use"

                Case 3016
                    Text = "Finished importing file"

                ' "Importing record" pairs with 3018 "is not successful." or 3019 "is
                ' successful.".
                Case 3017
                    Text = "Importing record"

                Case 3018
                    Text = "is not successful."

                Case 3019
                    Text = "is successful."

                Case 3020
                    Text = "Please enter a valid Elvomex Nr."

                Case 3021
                    Text = "Check 1"

                Case 3022
                    Text = "Check 2"

                Case 3023
                    Text = "Check 3"

                Case 3024
                    Text = "This will update addresses checkboxes."

                Case 3025
                    Text = "This Customer is locked or Inactive."

                Case 3026
                    Text = "Please select at least 1 order position."

                Case 3027
                    Text = "Turnover"

                Case 3028
                    Text = "Page Break"

                Case 3029
                    Text = "Group Title"

                Case 3030
                    Text = "Free Text"

                Case 3031
                    Text = "There is no Unprinted BESR. Please unchecked the Unprinted BESR Only checkbox."

                Case 3032
                    Text = "Amount must be lesser or equal to rest of order amount."

                Case 3033
                    Text = "Please enter an amount greater than 0."

                ' The text ends with "no." and no marker, so the order number follows from
                ' outside. Messages 3035 to 3037 are further labels of the same group.
                Case 3034
                    Text = "Total Amount of Order no."

                Case 3035
                    Text = "Rest-Amount"

                Case 3036
                    Text = "a-konto-invoice no."

                Case 3037
                    Text = "Final Invoice"

                Case 3038
                    Text = "DB2 Server Authentication"

                Case 3039
                    Text = "SQL Server Authentication"

                ' The only built-in German text with markers. $$$1 and $$$2 take the start and end
                ' of the period in that order.
                Case 3040
                    ' With only one argument the end of the period shows "???". Any formatting of
                    ' the two values has to be done before they are passed in.
                    Text = "Rechnung fur die Mietdauer von $$$1 bis $$$2."

                Case 3041
                    Text = "Do you really want to Undo this Partial Delivery?"

                ' One marker, filled from the first argument.
                Case 3042
                    Text = "Item Number: $$$1 already exists."

                ' Two markers: the first argument goes after "Item(", the second inside the last
                ' parentheses.
                Case 3043
                    Text = "Item($$$1) will be added to existing Puchase Order($$$2)."

                Case 3044
                    Text = "Please enter a valid Order Nr."

                ' One marker inside the parentheses.
                Case 3045
                    Text = "Are you sure that you want to proceed with the Print and Copy Automation process with Order($$$1)?"

                ' Same wording as 1375, under its own key.
                Case 3046
                    Text = "Sharing or protection error."

                Case 3047
                    Text = "on going"

                Case 3048
                    Text = "delayed"

                Case 3049
                    Text = "Order Date"

                Case 3050
                    Text = "Invoice Date"

                Case 3051
                    Text = "No entered Bereich"

                Case 3052
                    Text = "No entered Salesman"

                Case 3053
                    Text = "Salesman"

                Case 3054
                    Text = "Bereich"

                Case 3055
                    Text = "Please enter a valid Nr."

                Case 3056
                    Text = "No entered Branch"

                Case 3057
                    Text = "This order has linked calling orders. You have to delete all calling orders first before you can undo this main order."

                Case 3058
                    Text = "Total Abgerufene"

                Case 3059
                    Text = "Artnum"

                Case 3060
                    Text = "Arttext"

                Case 3061
                    Text = "Arttext2"

                Case 3062
                    Text = "Artsubdesc"

                Case 3063
                    Text = "Delivery Note"

                Case 3064
                    Text = "No delivery note has been printed."

                ' One marker inside the parentheses.
                Case 3065
                    Text = "Do you want to add an new Objekt from Order($$$1)?"

                Case 3066
                    Text = "This serial number is already taken by Objekt."

                Case 3067
                    Text = "Akonto-Invoice"

                ' Same text as 2501, under its own key.
                Case 3068
                    Text = "Order Nr."

                Case 3069
                    Text = "Address memo exists."

                Case 3070
                    Text = "Item memo exists."

                Case 3071
                    Text = "Quotation Date"

                Case 3072
                    Text = "Confirmation Date"

                Case 3073
                    Text = "CreditNote Date"

                Case 3074
                    Text = "This Akonto-Invoice has already been booked to AR. Are you sure you want to delete this record?"

                Case 3075
                    Text = "The date filters can only be set within the current year."

                Case 3076
                    Text = "The Order Date is not equal to Current Date. Do you want this to be change to Current Date?"

                ' Ends without a value, so the multiple follows the text.
                Case 3077
                    Text = "Please enter a quantity that is a multiple of"

                ' Messages 3078 to 3084 are command labels. Message 3084 names Add, Edit and
                ' Delete in its wording, but it is not built from 3078 to 3080.
                Case 3078
                    Text = "Add"

                Case 3079
                    Text = "Edit"

                Case 3080
                    Text = "Delete"

                Case 3081
                    Text = "Copy"

                Case 3082
                    Text = "Copy to Clipboard"

                Case 3083
                    Text = "Open as Default"

                Case 3084
                    Text = "Right Click to Add, Edit, Delete."

                Case 3085
                    Text = "French"

                Case 3086
                    Text = "STREET"

                Case 3087
                    Text = "Saving changes was successfull"

                Case 3088
                    Text = "Please enter a valid path for PageCALL or disable it."

                Case 3089
                    Text = "Item"

                Case 3090
                    Text = "Value"

                Case 3091
                    Text = "Preview"

                Case 3092
                    Text = "Comments"

                Case 3093
                    Text = "Dates"

                Case 3094
                    Text = "Number Fields"

                Case 3095
                    Text = "Checkboxes"

                Case 3096
                    Text = "Negotiating TAPI version..."

                Case 3097
                    Text = "Remove Column"

                Case 3098
                    Text = "More..."

                Case 3099
                    Text = "Gross"

                Case 3100
                    Text = "Deductions"

                Case 3101
                    Text = "Additionals"

                Case 3102
                    Text = "Information"

                Case 3103
                    Text = "No Employees can be added, please check their status and Employment History"

                ' Messages 3104, 3105 and 3106 are fragments that fit around counts and amounts.
                Case 3104
                    ' Message 3171 has the same words with a trailing space, so the two give
                    ' different spacing before an appended count.
                    Text = "Searched found:"

                Case 3105
                    Text = "is the recordcount"

                Case 3106
                    Text = "is the total net for customer"

                Case 3107
                    Text = "The status of this period is closed, please reopen to edit"

                Case 3108
                    Text = "You are not allowed to delete Group totals."

                Case 3109
                    Text = "Code does not exist."

                ' Messages 3110 to 3115 are format names without spaces, returned as written.
                Case 3110
                    Text = "PortableDocFormat"

                Case 3111
                    Text = "Excel"

                Case 3112
                    Text = "WordForWindows"

                Case 3113
                    Text = "RichText"

                Case 3114
                    Text = "HTML32"

                Case 3115
                    Text = "HTML40"

                Case 3116
                    Text = "Are you sure to read in the addresses?"

                ' Same text as 1363, under its own key.
                Case 3117
                    Text = "Address"

                ' The angle brackets are part of the text, and nothing in this function treats
                ' them as markup.
                Case 3118
                    Text = "<none>"

                Case 3119
                    Text = "W"

                Case 3120
                    Text = "WOut"

                Case 3121
                    Text = "Groups"

                Case 3122
                    Text = "Record"

                Case 3123
                    Text = "Method A"

                Case 3124
                    Text = "Method B"

                Case 3125
                    Text = "of"

                ' Messages 3126 to 3129 are singular document types. The plural forms are at 3442
                ' to 3445.
                Case 3126
                    Text = "Invoice"

                Case 3127
                    Text = "Credit Note"

                Case 3128
                    Text = "Advance"

                Case 3129
                    Text = "Payment"

                Case 3130
                    Text = "Enter only 1 character in this field."

                Case 3131
                    Text = "Link"

                Case 3132
                    Text = "Save"

                Case 3133
                    Text = "Parent"

                Case 3134
                    Text = "Child"

                Case 3135
                    Text = "LETTER"

                Case 3136
                    Text = "transaction is already booked, please reopen to edit."

                Case 3137
                    Text = "Rank should contain two digits. Ranges 01 to 99"

                Case 3138
                    Text = "Code must be one(1) character only."

                Case 3139
                    Text = "P"

                Case 3140
                    Text = "C"

                Case 3141
                    Text = "Campaign"

                ' The suffixes do not follow the number order: "#1" is at 3144, "#2" at 3145 and
                ' "#3" at 3142.
                Case 3142
                    Text = "Booking to G/L #3"

                Case 3143
                    Text = "Exception List (Booking to G/L)"

                Case 3144
                    Text = "Booking to G/L #1"

                Case 3145
                    Text = "Booking to G/L #2"

                Case 3146
                    Text = "Paste"

                Case 3147
                    Text = "Invalid DataType(for numeric field)"

                Case 3148
                    Text = "Invalid Date Format"

                Case 3149
                    Text = "No Errors Found"

                Case 3150
                    Text = "Add Campaign ID First"

                Case 3151
                    Text = "Are you sure?"

                Case 3152
                    Text = "Please set a column/s to be Exported"

                Case 3153
                    Text = "Please check Salary Information of this Employee"

                Case 3154
                    Text = "No Addresses to be Exported"

                Case 3155
                    Text = "Checking Tablestructure:"

                ' Messages 3156 to 3159 have the same text as 1538 to 1541.
                Case 3156
                    Text = "Accounts Receivable"

                Case 3157
                    Text = "Accounts Payable"

                Case 3158
                    Text = "General Ledger"

                Case 3159
                    Text = "Salary"

                Case 3160
                    Text = "Del. Address"

                Case 3161
                    Text = "Corr. Address"

                Case 3162
                    Text = "Orange"

                Case 3163
                    Text = "Violet"

                Case 3164
                    Text = "White"

                Case 3165
                    Text = "Please enter a correct two letter country code."

                Case 3166
                    Text = "Please enter a correct two number check digit."

                Case 3167
                    Text = "Please enter a correct Basic Bank Account Number not more than 30 characters."

                Case 3168
                    Text = "Please select any of the Charges Payable by."

                Case 3169
                    Text = "Without any dates"

                Case 3170
                    Text = "Created"

                ' Same words as 3104, plus a trailing space.
                Case 3171
                    Text = "Searched found: "

                Case 3172
                    Text = "You don't have License in this Feature. Please call our Hotline Nr 555-0100"

                Case 3173
                    Text = "Please select a folder to be link."

                Case 3174
                    Text = "Logged in User has no access rights to the selected company."

                Case 3175
                    Text = "Please enter a valid doctype."

                Case 3176
                    Text = "DocType already exist."

                Case 3177
                    Text = "Please enter a valid doctype description."

                Case 3178
                    Text = "Serial No. already exist."

                ' Message 3234 has the same words plus a trailing space. The two are separate
                ' keys.
                Case 3179
                    Text = "Can't open default source, twain state is:"

                Case 3180
                    Text = "Priority"

                Case 3181
                    Text = "Source file does not exist."

                Case 3182
                    Text = "Do you really want to update contacts with memo fields data?"

                Case 3183
                    Text = "Exporting to xls file is finished."

                Case 3184
                    Text = "An error occur while creating the xls file."

                ' Messages 3185 and 3186 are built in German, not English, so the English fallback
                ' for these numbers is already German.
                Case 3185
                    Text = "Erstellt am"

                Case 3186
                    Text = "Geändert am"

                Case 3187
                    Text = "Do you really want to Create a Link for all Object?"

                ' Messages 3188 to 3212 are single editor command names, one per number.
                Case 3188
                    Text = "Cut"

                Case 3189
                    Text = "Bold"

                Case 3190
                    Text = "Italic"

                Case 3191
                    Text = "Underline"

                Case 3192
                    Text = "Horizontal Rule"

                Case 3193
                    Text = "Format Reset"

                Case 3194
                    Text = "Undo"

                Case 3195
                    Text = "Redo"

                Case 3196
                    Text = "Edit Source"

                Case 3197
                    Text = "Spell Check"

                Case 3198
                    Text = "Text Highlight Color"

                Case 3199
                    Text = "Font Color"

                Case 3200
                    Text = "HyperLink"

                Case 3201
                    Text = "Image"

                Case 3202
                    Text = "Insert Ordered List"

                Case 3203
                    Text = "Insert Unordered List"

                Case 3204
                    Text = "Left"

                Case 3205
                    Text = "Center"

                Case 3206
                    Text = "Right"

                Case 3207
                    Text = "Outdent"

                Case 3208
                    Text = "Indent"

                Case 3209
                    Text = "Strike through"

                Case 3210
                    Text = "SuperScript"

                Case 3211
                    Text = "SubScript"

                Case 3212
                    Text = "Body Style"

                Case 3213
                    Text = "Do you really want to delete the Open Forms Table for this company?"

                Case 3214
                    Text = "Open Forms Table successfully erased."

                Case 3215
                    Text = "Do you really want to delete the Open Forms Tables for these companies?"

                Case 3216
                    Text = "Error:  Company database could not be opened exclusively or is corrupted.  Please check!"

                Case 3217
                    Text = "Do you really want to delete the Reports Table for this company?"

                Case 3218
                    Text = "Reports Table successfully erased."

                ' Messages 3219 and 3220 have the same text as 1531 and 1534.
                Case 3219
                    Text = "CRM"

                Case 3220
                    Text = "Service"

                ' Messages 3221 to 3225 are pieces of progress lines, such as "Updating" followed
                ' by "item to product table".
                Case 3221
                    Text = "Updating"

                Case 3222
                    Text = "item to product table"

                Case 3223
                    Text = "Inserting"

                Case 3224
                    Text = "item to products_description table"

                Case 3225
                    Text = "total of"

                Case 3226
                    Text = "Inserting to products_options value table..."

                Case 3227
                    Text = "Inserting to products_attributes table..."

                Case 3228
                    Text = "Inserting to products_to_categories table..."

                Case 3229
                    Text = "Another user is synchronizing the webshop"

                Case 3230
                    Text = "Processing to products_options table..."

                Case 3231
                    Text = "Uploading images to FTP site..."

                ' Messages 3232 and 3233 have the same text as 2423 and 2424.
                Case 3232
                    Text = "Products Description"

                Case 3233
                    Text = "Products Name"

                Case 3234
                    Text = "Can't open default source, twain state is: "

                Case 3235
                    Text = "Confirmation"

                Case 3236
                    Text = "Successfully copied data from an employee."

                Case 3237
                    Text = "The entered password is not correct.  Please try again."

                Case 3238
                    Text = "Black"

                Case 3239
                    Text = "Current Company has a fixed currency code."

                Case 3240
                    Text = "Used vacation"

                Case 3241
                    Text = "Credit vacation"

                Case 3242
                    Text = "There is no Link Customer in this Address"

                Case 3243
                    Text = "Right Click to Edit Date."

                Case 3244
                    Text = "ID Nr"

                Case 3245
                    Text = "Short Name"

                Case 3246
                    Text = "Name"

                Case 3247
                    Text = "Start Date"

                Case 3248
                    Text = "Card"

                Case 3249
                    Text = "Labels"

                Case 3250
                    Text = "Keyword"

                Case 3251
                    Text = "Do you want to save anyway?"

                Case 3252
                    Text = "An error occured while setting the password for the database."

                Case 3253
                    Text = "Password successfully changed."

                Case 3254
                    Text = "An error occured while saving the password to the database."

                Case 3255
                    Text = "Please confirm Password."

                Case 3256
                    Text = "The New and Confirm passwords do not match!  Please try again."

                ' Same wording as 3237, under its own key.
                Case 3257
                    Text = "The entered password is not correct.  Please try again."

                Case 3258
                    Text = "Invalid Code"

                Case 3259
                    Text = "No Company Name"

                Case 3260
                    Text = "Enter Currency for this Company"

                Case 3261
                    Text = "Invalid VAT Refund(0% to 100%) only"

                Case 3262
                    Text = "Invalid Country Code"

                Case 3263
                    Text = "Invalid Currency Code"

                Case 3264
                    Text = "Invalid Entry"

                ' Messages 3265 to 3268 are singular status names. Messages 570 to 572 give plural
                ' forms with different words.
                Case 3265
                    Text = "Visit Entry"

                Case 3266
                    Text = "Visit Temp. Scheduled"

                Case 3267
                    Text = "Visit Scheduled"

                Case 3268
                    Text = "Visit Done"

                Case 3269
                    Text = "Cancel this wizard will use the current date(today) as Setup Date, Do you wish to continue?"

                Case 3270
                    Text = "Contact Card"

                Case 3271
                    Text = "Do you want to save the current article?"

                Case 3272
                    Text = "Please select an employee."

                ' The text starts in lower case with no subject, so the name of what was recreated
                ' has to precede it.
                Case 3273
                    Text = "was successfully recreated"

                Case 3274
                    Text = "The Pay Center has no link to the G/L account. Please select another."

                Case 3275
                    Text = "Please enter a Supplier Voucher."

                ' Messages 3276 and 3277 read as one sentence, with a company and a catalog name
                ' fitting in.
                Case 3276
                    Text = "The Company"

                Case 3277
                    Text = "has been successfully created. Catalog Name"

                Case 3278
                    Text = "Please enter a valid Condition code"

                Case 3279
                    Text = "This type had beed used in transactions, you cannot delete this type."

                Case 3280
                    Text = "Empty Fields"

                Case 3281
                    Text = "Use Short Text Field"

                Case 3282
                    Text = "Credit Limit"

                Case 3283
                    Text = "Group Total"

                Case 3284
                    Text = "Update Purchase Price"

                Case 3285
                    Text = "This period has been successfully unbboked."

                Case 3286
                    Text = "Invalid MIVELOR MDB"

                Case 3287
                    Text = "Do you really want to delete Web Sync for this company"

                Case 3288
                    Text = "Birtdaylist"

                Case 3289
                    Text = "Agelist"

                Case 3290
                    Text = "Booking Text must be maximum of 50 characters. Failed to create DTA."

                Case 3291
                    Text = "Voucher Nr. already exists in AR. Do you still want to book this voucher?"

                Case 3292
                    Text = "Do you want to undo the status in order processing"

                Case 3293
                    Text = "eGroup cannot be disabled."

                Case 3294
                    Text = "Position"

                Case 3295
                    Text = "Qty"

                Case 3296
                    Text = "Do you really like to update set structure?"

                Case 3297
                    Text = "Write to linked Address"

                ' The built-in text here is German. Message 3337 carries a similar request in
                ' English under its own number.
                Case 3298
                    Text = "Installieren Sie zuerst einen Scanner."

                Case 3299
                    Text = "Do you want to link this serial no?"

                Case 3300
                    Text = "Checkbox Calculation Method was changed. Calculation Method will be Deleted. Do you still wish to continue?"

                Case 3301
                    Text = "POS Transaction"

                Case 3302
                    Text = "There is no link define. Please create"

                Case 3303
                    Text = "Please define link for Item Nr."

                Case 3304
                    Text = "Item Description has no define link. Do you want to continue?"

                Case 3305
                    Text = "Link field does not exist on the file"

                Case 3306
                    Text = "There is no time setting for AM/PM"

                Case 3307
                    Text = "Location"

                Case 3308
                    Text = "Start Time"

                Case 3309
                    Text = "End Time"

                Case 3310
                    Text = "The Debit Account Nr entered has no default Vat Code."

                Case 3311
                    Text = "The Credit Account Nr entered has no default Vat Code."

                Case 3312
                    Text = "Please set the Vat Code at G/L Module -> Tables -> Chart of Accounts."

                Case 3313
                    Text = "The Account Nr entered has no default Vat Code."

                ' Messages 3314 and 3315 end with a trailing space. Messages 3316 to 3319 are menu
                ' paths written with " -> " between steps.
                Case 3314
                    Text = "Please set a valid default Payment Account "

                Case 3315
                    Text = "Please set a valid default Discount Account "

                Case 3316
                    Text = "Go to Tools -> Options -> AR -> AR Options -> Payment Account"

                Case 3317
                    Text = "Go to Tools -> Options -> AR -> ESR Options -> Discount"

                Case 3318
                    Text = "Go to Tools -> Options -> AP -> AP Options -> Payment Account."

                Case 3319
                    Text = "Go to Tools -> Options -> AP -> AP Options -> Payment Discount Account."

                ' Two sentences on separate lines.
                Case 3320
                    Text = "No sets found in Stocks Module." & vbCrLf & "Please create sets in Stocks Module."

                Case 3321
                    Text = "Participant"

                Case 3322
                    Text = "Documents"

                Case 3323
                    Text = "Delivery"

                Case 3324
                    Text = "Proforma Invoice"

                Case 3325
                    Text = "Acceptance Agreement"

                ' Written as a file dialog filter pair with a trailing "|", in the same form as
                ' 609 to 613.
                Case 3326
                    Text = "Lic Files (*.lic)|*.lic|"

                Case 3327
                    Text = "End Time should not be less than the Start Time"

                Case 3328
                    Text = "Correspondence Address is now based on the default linked within Objekt"

                Case 3329
                    Text = "is/are using Invalid/Not existing GL Account/s, please check."

                Case 3330
                    Text = "Rate is greater than 100% please change your rate to make it 100%."

                Case 3331
                    Text = "Rate is lesser than 100% please add to make it 100%."

                Case 3332
                    Text = "Please enter rate mount."

                Case 3333
                    Text = "Performace Type is empty and not be shown in 1/2 day plan"

                Case 3334
                    Text = "Please enter country code within tools/options/company."

                Case 3335
                    Text = "WARNING!!! This will change the font size of all position Description Extension based on the set filters."

                Case 3336
                    Text = "This customer will now be linked to Address Number: "

                Case 3337
                    Text = "Please install a scanner first."

                Case 3338
                    Text = "Active"

                Case 3339
                    Text = "Inactive"

                Case 3340
                    Text = "Please input the Order Number that you want to open."

                Case 3341
                    Text = "Year Comparison"

                Case 3342
                    Text = "Sorting"

                Case 3343
                    Text = "Nr"

                Case 3344
                    Text = "Plan Nr"

                Case 3345
                    Text = "Sync to Outlook"

                Case 3346
                    Text = "New Value"

                Case 3347
                    Text = "Partial Payment"

                Case 3348
                    Text = "Show Item Link"

                ' Lists of three lines separated by line breaks. Messages 3350 to 3352 follow the
                ' same layout.
                Case 3349
                    Text = "- Calculate and Update Purchase Price base on Total Purchase Price of all Set Elements." & vbCrLf & "- Calculate Selling Price base on Total Selling Price of all Set Elements." & vbCrLf & "- Update Factor"

                Case 3350
                    Text = "- Calculate and Update Purchase Price base on Total Purchase Price of all Set Elements." & vbCrLf & "- Update Factor base on existing selling price." & vbCrLf & "- No update on selling price."

                Case 3351
                    Text = "- Calculate and Update Purchase Price base on Total Purchase Price of all Set Elements." & vbCrLf & "- Update selling price base on existing factor." & vbCrLf & "- No update on factor."

                Case 3352
                    Text = "- Calculate and Update Purchase Price base on Total Purchase Price of all Set Elements." & vbCrLf & "- Update selling price base on define factor." & vbCrLf & "- Update factor base on the new define factor."

                ' Messages 3353 to 3363 begin with "- ". Some of them, such as 3355, 3357 and
                ' 3361, hold several lines joined by line breaks.
                Case 3353
                    Text = "- If checked set elements of the item will be created a negative inwards transaction."

                Case 3354
                    Text = "- This transaction will be included in the statistic report."

                Case 3355
                    Text = "- Use to transfer qty of the item to another location using inwards transaction." & vbCrLf & "- From and To location should be defined."

                Case 3356
                    Text = "- If checked set elements of the item will be created a negative outwards transaction."

                Case 3357
                    Text = "- Use to transfer qty of the item to another location using outwards transaction." & vbCrLf & "- From and To location should be defined."

                Case 3358
                    Text = "- If checked inwards and outwards transaction will be recorded."

                Case 3359
                    Text = "- Item will be available in Cash/POS module."

                Case 3360
                    Text = "- Item that could be sync to webshop."

                ' Four list lines are joined by three line breaks, so the text has no break at its
                ' end.
                Case 3361
                    Text = "- Item is inactive." & vbCrLf & "- Item will not be available for inventory." & vbCrLf & "- Item will not be available in Purchase Order." & vbCrLf & "- Item will not be available in Order Processing."

                Case 3362
                    Text = "- If checked every created transaction of the item will not reflect a disposable qty."

                Case 3363
                    Text = "- If checked and sync to webshop then this item will be available in webshop."

                Case 3364
                    Text = "Other Details"

                Case 3365
                    Text = "Last Inventory"

                ' The leading space is part of the text. Message 3367 has none.
                Case 3366
                    Text = " Invoice Count"

                Case 3367
                    Text = "Credit Note Count"

                Case 3368
                    Text = "Search for:"

                ' Same text as 1536, under its own key.
                Case 3369
                    Text = "POS"

                Case 3370
                    Text = "Trade"

                ' Messages 3371 to 3378 are the same kind of lower-case piece as 3222 and 3224,
                ' naming a target table.
                Case 3371
                    Text = "item to product price table"

                Case 3372
                    Text = "item to categories table"

                Case 3373
                    Text = "item to categories description table"

                Case 3374
                    Text = "item to categories link table"

                Case 3375
                    Text = "item to products link table"

                Case 3376
                    Text = "item to medias table"

                Case 3377
                    Text = "item to category medias table"

                Case 3378
                    Text = "item to product medias table"

                Case 3379
                    Text = "Do you want to update the Object Fields from the selected Address Fields?"

                Case 3380
                    Text = "Do you really want to save the orange payslip without reference number?"

                Case 3381
                    Text = "Unblock Network"

                Case 3382
                    Text = "Are you sure you want to delete all the imported objects?"

                Case 3383
                    Text = "This Supplier Pay Center already have transactions and could not be deleted."

                Case 3384
                    Text = "BackUp successfully created!"

                ' Messages 3385 to 3389 are backup intervals. Messages 3390 to 3393 are the
                ' matching status texts.
                Case 3385
                    Text = "Daily"

                Case 3386
                    Text = "Every 2 days"

                Case 3387
                    Text = "Every 3 days"

                Case 3388
                    Text = "Weekly"

                Case 3389
                    Text = "Monthly"

                Case 3390
                    Text = "Performing database backup..."

                ' Messages 3391 and 3392 end with " : " so that the date can be appended directly.
                Case 3391
                    Text = "Latest BackUp Date : "

                Case 3392
                    Text = "Next BackUp Date : "

                Case 3393
                    Text = "BackUp Error!"

                Case 3394
                    Text = "Email Address not available"

                Case 3395
                    Text = "Selected Address"

                Case 3396
                    Text = "Selected Contacts"

                Case 3397
                    Text = "No linked Address"

                Case 3398
                    Text = "Need to Sync Webshop"

                Case 3399
                    Text = "Status"

                Case 3400
                    Text = "With Schedules"

                Case 3401
                    Text = "Without Schedules"

                Case 3402
                    Text = "(empty)"

                Case 3403
                    Text = "Filter Comment"

                Case 3404
                    Text = "Address Data"

                Case 3405
                    Text = "Communication"

                ' Ends in mid-phrase, so the rest of the sentence comes from elsewhere.
                Case 3406
                    Text = "An address with the same"

                Case 3407
                    Text = "There is a problem in creating the temporary table."

                ' Two lines separated by a line break.
                Case 3408
                    Text = "Please check the excel file Column Names" & vbCrLf & "It will not accept special characters"

                Case 3409
                    Text = "Check if the Excel file has the same Column Name"

                Case 3410
                    Text = "Would you like to create a Transaction for this Item"

                Case 3411
                    Text = "Address Details"

                Case 3412
                    Text = "Contacts"

                Case 3413
                    Text = "Contact Details"

                Case 3414
                    Text = "Schedules"

                Case 3415
                    Text = "Schedule Details"

                Case 3416
                    Text = "Address Import"

                Case 3417
                    Text = "Label"

                Case 3418
                    Text = "Plan Details"

                Case 3419
                    Text = "Contact List"

                Case 3420
                    Text = "Contact Label"

                Case 3421
                    Text = "PO Check for Item Entry"

                Case 3422
                    Text = "Document Link Type"

                Case 3423
                    Text = "Salutation"

                Case 3424
                    Text = "Zip Code"

                Case 3425
                    Text = "Area / Country"

                ' Table letters A to F are at 3425 + n for n from 1 to 6, so "Table C" is 3428.
                Case 3426
                    Text = "Table A"

                Case 3427
                    Text = "Table B"

                Case 3428
                    Text = "Table C"

                Case 3429
                    Text = "Table D"

                Case 3430
                    Text = "Table E"

                Case 3431
                    Text = "Table F"

                ' Comment n is at 3431 + n for n from 1 to 10. The first eight repeat the wording
                ' of 663 to 670.
                Case 3432
                    Text = "Comment 1"

                Case 3433
                    Text = "Comment 2"

                Case 3434
                    Text = "Comment 3"

                Case 3435
                    Text = "Comment 4"

                Case 3436
                    Text = "Comment 5"

                Case 3437
                    Text = "Comment 6"

                Case 3438
                    Text = "Comment 7"

                Case 3439
                    Text = "Comment 8"

                Case 3440
                    Text = "Comment 9"

                Case 3441
                    Text = "Comment 10"

                Case 3442
                    Text = "Invoices"

                Case 3443
                    Text = "Credit Notes"

                Case 3444
                    Text = "Payments"

                Case 3445
                    Text = "Advances"

                Case 3446
                    Text = "Reserved Bookings"

                Case 3447
                    Text = "Payment Wizard"

                Case 3448
                    Text = "Book to GL"

                Case 3449
                    Text = "OP List"

                Case 3450
                    Text = "Aged Open Positions List"

                Case 3451
                    Text = "Statement of Accounts"

                Case 3452
                    Text = "Payments Report"

                Case 3453
                    Text = "Payments Journal"

                Case 3454
                    Text = "Invoice Journal"

                Case 3455
                    Text = "Vat Journal"

                Case 3456
                    Text = "Supplier List"

                Case 3457
                    Text = "Supplier Pay Center"

                Case 3458
                    Text = "Conditions"

                Case 3459
                    Text = "Pay Center"

                Case 3460
                    Text = "Transactions"

                Case 3461
                    Text = "ESR Wizard"

                Case 3462
                    Text = "Customer List"

                Case 3463
                    Text = "Boni Code"

                Case 3464
                    Text = "Book"

                Case 3465
                    Text = "Filter Group/Bookingdate"

                Case 3466
                    Text = "Yearend Balance"

                Case 3467
                    Text = "FC Translation"

                Case 3468
                    Text = "Balance"

                Case 3469
                    Text = "Income Statement"

                Case 3470
                    Text = "VAT Statement"

                Case 3471
                    Text = "VAT Statement Comparison"

                Case 3472
                    Text = "VAT Table"

                Case 3473
                    Text = "Chart Account"

                Case 3474
                    Text = "Cost Object Invoice"

                Case 3475
                    Text = "Vat ID"

                Case 3476
                    Text = "Standard Text"

                Case 3477
                    Text = "Booking Templates"

                Case 3478
                    Text = "Booking Groups"

                Case 3479
                    Text = "Objects Details"

                Case 3480
                    Text = "Object List"

                Case 3481
                    Text = "Object Details"

                Case 3482
                    Text = "Doc.Type"

                Case 3483
                    Text = "Order Details"

                Case 3484
                    Text = "Area - Status 80"

                Case 3485
                    Text = "Single Invoice"

                Case 3486
                    Text = "Serial Nr"

                Case 3487
                    Text = "Serial Nr Details"

                Case 3488
                    Text = "Transfer to AR"

                Case 3489
                    Text = "Generate Invoices"

                Case 3490
                    Text = "Print ESR Slips"

                Case 3491
                    Text = "ESR Options"

                Case 3492
                    Text = "Document Per Customer"

                Case 3493
                    Text = "Setup Options"

                Case 3494
                    Text = "Link Webshop Address"

                Case 3495
                    Text = "Print Invoice Journal"

                Case 3496
                    Text = "Print History File"

                Case 3497
                    Text = "Print Time Management"

                Case 3498
                    Text = "Backlog List"

                Case 3499
                    Text = "Print Turnover List"

                Case 3500
                    Text = "Order - Entry"

                Case 3501
                    Text = "Invoice - Output"

                Case 3502
                    Text = "Order in Hand"

                Case 3503
                    Text = "Print Salesman Percentage"

                Case 3504
                    Text = "Turnover to Address"

                Case 3505
                    Text = "Serial Number List"

                Case 3506
                    Text = "turnover-/budget list"

                Case 3507
                    Text = "AIT Turnover list"

                Case 3508
                    Text = "Akonto-invoice Overview"

                Case 3509
                    Text = "Order Journal"

                Case 3510
                    Text = "Price List"

                Case 3511
                    Text = "Order Journal by Schedule"

                Case 3512
                    Text = "Branch"

                Case 3513
                    Text = "Condition Code"

                Case 3514
                    Text = "Shipping Code"

                Case 3515
                    Text = "Area"

                Case 3516
                    Text = "OrderType"

                Case 3517
                    Text = "Delivery Condition"

                Case 3518
                    Text = "Special Price Table"

                Case 3519
                    Text = "Document Type"

                ' Same text as 536, under its own key.
                Case 3520
                    Text = "List"

                Case 3521
                    Text = "Vacation"

                Case 3522
                    Text = "Salary Payment List"

                Case 3523
                    Text = "Salary Journal"

                Case 3524
                    Text = "Tax Statement"

                Case 3525
                    Text = "Annual Salary Types Recapitulation"

                Case 3526
                    Text = "Year"

                Case 3527
                    Text = "KTG Salary Payslips"

                Case 3528
                    Text = "Child Allowances"

                Case 3529
                    Text = "Codes"

                Case 3530
                    Text = "KK"

                Case 3531
                    Text = "WHT"

                Case 3532
                    Text = "Payment Type"

                Case 3533
                    Text = "Employment Type"

                Case 3534
                    Text = "Planning"

                Case 3535
                    Text = "Planning Details"

                Case 3536
                    Text = "Daily Activity"

                Case 3537
                    Text = "Transfer to Order Processing"

                Case 3538
                    Text = "Planning Overview"

                Case 3539
                    Text = "Chart"

                Case 3540
                    Text = "Statistics"

                Case 3541
                    Text = "Internal Project"

                ' Same text as 555, under its own key.
                Case 3542
                    Text = "Performance Type"

                Case 3543
                    Text = "Item Details"

                Case 3544
                    Text = "Only Read Access"

                Case 3545
                    Text = "Order Suggestion"

                Case 3546
                    Text = "Order Suggestion Details"

                Case 3547
                    Text = "Inventory"

                Case 3548
                    Text = "Inventory Details"

                Case 3549
                    Text = "Document Counters"

                Case 3550
                    Text = "Item Template"

                Case 3551
                    Text = "Export XML"

                Case 3552
                    Text = "Update Item Prices"

                Case 3553
                    Text = "Webshop Field Linking"

                Case 3554
                    Text = "Synchronizing Webshop"

                Case 3555
                    Text = "Item List"

                Case 3556
                    Text = "Item Label"

                Case 3557
                    Text = "Item Card"

                ' "Set" is also the text of 3569. Both are separate keys.
                Case 3558
                    Text = "Set"

                Case 3559
                    Text = "Inventory List"

                Case 3560
                    Text = "Inventory Check List"

                Case 3561
                    Text = "Budget Comparison"

                Case 3562
                    Text = "Turnover List"

                Case 3563
                    Text = "Print Supplier Overview"

                ' Same text as 2366, under its own key.
                Case 3564
                    Text = "Article Groups"

                Case 3565
                    Text = "Units"

                Case 3566
                    Text = "ABC Codes"

                Case 3567
                    Text = "Article Types"

                Case 3568
                    Text = "Set Group"

                Case 3569
                    Text = "Set"

                Case 3570
                    Text = "Shipment Code"

                Case 3571
                    Text = "Special Purchase Price"

                Case 3572
                    Text = "EGroups"

                Case 3573
                    Text = "interest for delay report"

                Case 3574
                    Text = "read - only"

                Case 3575
                    Text = "Open Accounting Year"

                Case 3576
                    Text = "unbalanced booking records"

                Case 3577
                    Text = "Cost Center"

                Case 3578
                    Text = "Cost Object"

                Case 3579
                    Text = "Customer Template"

                Case 3580
                    Text = "Salary Ledger"

                Case 3581
                    Text = "Annual Salary Account"

                Case 3582
                    Text = "Transactions Inward"

                Case 3583
                    Text = "Transactions Outward"

                Case 3584
                    Text = "Exchange Rate"

                Case 3585
                    Text = "Order Import Webshop"

                Case 3586
                    Text = "AHV Salary List"

                Case 3587
                    Text = "Report File"

                Case 3588
                    Text = "Report Name Details"

                Case 3589
                    Text = "Report Headers"

                Case 3590
                    Text = "Options"

                Case 3591
                    Text = "Service Statics"

                Case 3592
                    Text = "User Information"

                Case 3593
                    Text = "Users"

                Case 3594
                    Text = "Remove of Table"

                Case 3595
                    Text = "Remove Reports Table"

                Case 3596
                    Text = "Set Module Settings"

                Case 3597
                    Text = "Import/Update BC Number"

                Case 3598
                    Text = "BC Nr"

                Case 3599
                    Text = "Currencies"

                Case 3600
                    Text = "Currency Formats"

                Case 3601
                    Text = "The quantity should be greater than 0 but less than the quantity delivered."

                Case 3602
                    Text = "Transaction will be done.  Do you want to continue?"

                Case 3603
                    Text = "A purchase order is going to be created. Do you want to continue?"

                ' "Purchase Order" pairs with 3605 "was created" or 3606 "were created", depending
                ' on the count.
                Case 3604
                    Text = "Purchase Order"

                Case 3605
                    Text = "was created"

                Case 3606
                    Text = "were created"

                Case 3607
                    Text = "Produce Set"

                Case 3608
                    Text = "Set Produced Qty"

                Case 3609
                    Text = "Backup Database will be processed. Do you want to continue?"

                Case 3610
                    Text = "Restoring Database will be processed. Do you want to continue?"

                Case 3611
                    Text = "There is still Order that has not been exported"

                ' Two lines separated by a line break.
                Case 3612
                    Text = "Finish Restoring database" & vbCrLf & "Need to restart Mivelor Sales to complete the restoration of database"

                Case 3613
                    Text = "Postal Code: "

                Case 3614
                    Text = "Do you want to update CRM"

                Case 3615
                    Text = "The item has no linked original item."

                Case 3616
                    Text = "Path to Restore"

                Case 3617
                    Text = "Restore Database"

                Case 3618
                    Text = "Path to Import"

                Case 3619
                    Text = "Import Offline Order"

                Case 3620
                    Text = "Export Offline Order"

                Case 3621
                    Text = "Logged in user: "

                Case 3622
                    Text = "The following item(s) has no link."

                Case 3623
                    Text = "Item already exist in Fennorel. Do you want to overwrite it?"

                Case 3624
                    Text = "Average"

                Case 3625
                    Text = "Set Qty."

                ' The text starts with a non-ASCII character. The source file encoding must keep
                ' it for the text to come back unchanged.
                Case 3626
                    Text = "Ø Month"

                Case 3627
                    Text = "Show only link employee"

                Case 3628
                    Text = "This feature will change the path of the LL report in the grid"

                Case 3629
                    Text = "Are you sure that you like to synch all Outlook schedules to mivelor service?"

                Case 3630
                    Text = "This process will update qty on order of all items. Do you want to continue?"

                Case 3631
                    Text = "Do you want to remove the percent discount also?"

                Case 3632
                    Text = "Do you want to remove the amount discount also?"

                Case 3633
                    Text = "This order is not the blanket order. Do you want to proceed?"

                ' Messages 3634 to 3641 are short source or type names with no punctuation.
                Case 3634
                    Text = "Word"

                Case 3635
                    Text = "PDF"

                Case 3636
                    Text = "Email"

                Case 3637
                    Text = "Scanned"

                Case 3638
                    Text = "Mivelor"

                ' Same text as 619, under its own key.
                Case 3639
                    Text = "Open Item"

                Case 3640
                    Text = "Meetings"

                Case 3641
                    Text = "Voucher"

                Case 3642
                    Text = "Module Name"

                Case 3643
                    Text = "Category"

                Case 3644
                    Text = "Calling order"

                Case 3645
                    Text = "Blanket Order"

                Case 3646
                    Text = "Invalid Order"

                Case 3647
                    Text = "Would you like to copy the linked items as well?"

                Case 3648
                    Text = "No Document was found"

                Case 3649
                    Text = "Make sure the document was link."

                Case 3650
                    Text = "Please check the path of the document."

                Case 3651
                    Text = "Order Position"

                Case 3652
                    Text = "Excel Order/Item import (All)"

                Case 3653
                    Text = "Import NPK items"

                Case 3654
                    Text = "Offline Orders"

                Case 3655
                    Text = "Purchase price was changed and it was computed based on linked set"

                Case 3656
                    Text = "Purchase price was computed based on linked set"

                Case 3657
                    Text = "Do you still want to continue?"
                Case 3658
                    Text = "List and Label"
                ' Same text as 3201, under its own key.
                Case 3659
                    Text = "Image"
                ' The text ends with "of", so a name follows from outside. Messages 3661 to 3666
                ' are the column labels of the same group.
                Case 3660
                    Text = "Daily Activities of"
                Case 3661
                    Text = "Start"
                Case 3662
                    Text = "End"
                Case 3663
                    Text = "Duration"
                Case 3664
                    Text = "Remarks"
                Case 3665
                    Text = "Project"
                Case 3666
                    Text = "Type of Performance"
                Case 3667
                    Text = "No Daily Activities Entry"
                Case 3668
                    Text = "Kindly Update your Daily Activities"
                ' Messages 3669 to 3674 each describe one kind of difference in a comparison list,
                ' and 3675 adds a rule about currencies.
                Case 3669
                    Text = "Transfer NOT Done"
                Case 3670
                    Text = "Added in GL directly"
                Case 3671
                    Text = "Edited Amount in GL"
                Case 3672
                    Text = "Edited Booking Date in GL"
                Case 3673
                    Text = "Voucher NOT found in GL"
                Case 3674
                    Text = "voucher NOT found in AR/AP"
                Case 3675
                    Text = "Each currency must have own AR/AP account, if not show differences"
                Case 3676
                    Text = "No filters were set for this search. Do you want to continue?"
                Case 3677
                    Text = "This purchase price maybe based on set member."
                Case 3678
                    Text = "Paste the Content that you Copied from MS WOrd"
                Case 3679
                    Text = "Search"
                Case 3680
                    Text = "Youtube Video"
                Case 3681
                    Text = "Symbols"
                ' Messages 3682 to 3689 state rules for percentage elements. The rules are only
                ' wording, and none of them is checked here.
                Case 3682
                    Text = "Parent Node should be 100%"
                Case 3683
                    Text = "Main element should be 100% first before creating a new one."
                Case 3684
                    Text = "Element already exists for this parent element."
                Case 3685
                    Text = "Element should not be the same as the parent element."
                Case 3686
                    Text = "Main element should be not greater than 100%."
                Case 3687
                    Text = "CO are not allowed as main element."
                Case 3688
                    Text = "CO are not allowed for pre CC."
                Case 3689
                    Text = "pre CC are not allowed for pre CC."
                Case 3690
                    Text = "Are you sure you want to delete this record."
                Case 3691
                    Text = "No Contacts to be Exported"
                ' Numbers 3692 and 3693 have no Case and return an empty string unless the
                ' language file supplies them.
                Case 3694
                    Text = "Comparison Month"
                Case 3695
                    Text = "Delivery Address"
                Case 3696
                    Text = "Comparison Year"
                Case 3697
                    Text = "Comp. Month Qty."
                Case 3698
                    Text = "Hit list"
                Case 3699
                    Text = "Comp. Year Qty."
                Case 3700
                    Text = "Auftr.best."
                Case 3701
                    Text = "Faktura"
                Case 3702
                    Text = "No filters were set for this report. Do you want to continue?"
                Case 3703
                    Text = "Mass Delete Item"
                Case 3704
                    Text = "Please enter a valid value either to change the font size or the font type"
                Case 3705
                    Text = "Do you want to update the status in webshop?"
                Case 3706
                    Text = "There is an error uploading database. Please check FTP config on options"
                Case 3707
                    Text = "The price and quantity of order and webshop is the same. No update has been made."
                Case 3708
                    Text = "Do you like to use this date for order position schedule?"
                ' The quotation marks around "free" are typographic characters. They need an
                ' encoding that keeps them, as described for 865.
                Case 3709
                    Text = "This Item has not enough ‚free‘ qty, all items already reserved"
                ' The text ends with "to " and a space, so the target value follows from outside.
                Case 3710
                    Text = "Do you really want to set the selected items to "
                Case 3711
                    Text = "Selected Item has special price"
                Case 3712
                    Text = "Delete Filtered Items"
                Case 3713
                    Text = "Link Order Position"
                Case 3714
                    Text = "Order position qty. is not equal to PO position qty."
                Case 3715
                    Text = "Item is not released and cannot be ordered"
                Case 3716
                    Text = "Change Schedule"
                Case 3717
                    Text = "Please select a valid location"
                Case 3718
                    Text = "Do you want to update meta data in shop based on mivelor?"
                Case 3719
                    Text = "Subscription Contract"
                Case 3720
                    Text = "Copy Web Order"
                Case 3721
                    Text = "mivelor is creating Credit Memo in shop."
                Case 3722
                    Text = "Do you want to copy order for Driver Credit Note?"
                ' The text starts in lower case with no subject, so a field name has to precede
                ' it.
                Case 3723
                    Text = "must not be empty"
                Case 3724
                    Text = "Please select an Item group"
                Case 3725
                    Text = "Disable Notification"
                Case 3726
                    Text = "Enable Notification"
                Case 3727
                    Text = "Do you want to delete record in Trans24?"
                Case 3728
                    Text = "Total Effort"
                Case 3729
                    Text = "Add Sub-OI"
                Case 3730
                    Text = "Margin"
                Case 3731
                    Text = "Update selling price based on latest exchange rate?"
                Case 3732
                    Text = "Amount booked is NOT equal to GL"
                ' The text ends with "in " and a space, so the place name follows from outside.
                Case 3733
                    Text = "Main Item not allowed in "
                Case 3734
                    Text = "Working Plan"
                Case 3735
                    Text = "No expense account"
                ' The thousands separator is a typographic apostrophe, returned as written.
                Case 3736
                    Text = "Allowed range is between 450 and 23’000"
                Case 3737
                    Text = "Changing branch will also update position location. Do you want to continue?"
                Case 3738
                    Text = "Please enter a valid Delivery Date."
                Case 3739
                    Text = "Please enter a valid Expense Account."
                Case 3740
                    Text = "Order purchase price is not equal to item/linked PO purchase price. Do you want to continue?"
                Case 3741
                    Text = "PO Purchase price changed, this will also changed the linked Order purchase price. Do you want to continue?"
                Case 3742
                    Text = "Description is missing."
                Case 3743
                    Text = "Do you really want to close this PO?"
                Case 3744
                    Text = "Can't close Order, Order position has linked PO position"
                Case 3745
                    Text = "This item is inactive. Do you really want to make an item entry?"
                ' Messages 3746 to 3752 are one sequence: a request, a heading, three steps and a
                ' closing question.
                Case 3746
                    Text = "Kindly Enter valid API-Key from MailChimp"
                Case 3747
                    Text = "How to get API key?"
                Case 3748
                    Text = "Go to www.mailchimp.com"
                Case 3749
                    Text = "Create an Account"
                Case 3750
                    Text = "Login to Account and Open your Profile"
                Case 3751
                    Text = "In Extras, API Key"
                Case 3752
                    Text = "Do you want to go to www.mailchimp.com?"
                Case 3753
                    Text = "Create"
                Case 3754
                    Text = "Close item details to change module"
                Case 3755
                    Text = "Do you want to update purchase price base on marge?"
                Case 3756
                    Text = "Please enter a valid order qty."
                ' Messages 3757 and 3758 end without a value, so a quantity follows each.
                Case 3757
                    Text = "Order qty should be by"
                Case 3758
                    Text = "Minimum order qty is"
                Case 3759
                    Text = "Please enter valid email address"
                Case 3760
                    Text = "Are you sure you want to save this position?"
                Case 3761
                    Text = "Address was modified in Hubspot, Do you wan't to update mivelor?"
                Case 3762
                    Text = "Addresses from Hubspot was successfully synch to Mivelor Addresses, vice versa"
                Case 3763
                    Text = "Go to https://www.hubspot.com"
                Case 3764
                    Text = "Create an Account using Get Hubspot free CRM"
                Case 3765
                    Text = "In Integrations, API Key - Generate API Key"
                Case 3766
                    Text = "Do you want to go to https://www.hubspot.com?"
                Case 3767
                    Text = "Contacts from Hubspot was successfully synch to Mivelor Contacts, vice versa"
                Case 3768
                    Text = "Contact was modified in Hubspot, Do you wan't to update mivelor?"
                Case 3769
                    Text = "API Key for Hubspot is not set, kindly set it in Option"
                Case 3770
                    Text = "Open Item was modified in Hubspot, Do you wan't to update mivelor?"
                Case 3771
                    Text = "Open Item from Hubspot was successfully synch to Mivelor Open Item, vice versa"
                Case 3772
                    Text = "Quantity in PO must be the same or smaller than the position from linked order."
                Case 3773
                    Text = "API-Key was saved"
                Case 3774
                    Text = "Please print Delivery note after printing this invoice"
                Case 3775
                    Text = "Link PO location will be changed"
                Case 3776
                    Text = "Link Order location will be changed"
                Case 3777
                    Text = "Link Order has been delivered"
                ' The text ends without the status value, so the caller appends it.
                Case 3778
                    Text = "Link PO has status"
                Case 3779
                    Text = "Would you like to add a note in this call?"
                ' Number 3780 has no Case and returns an empty string unless the language file
                ' supplies it.
                Case 3781
                    Text = "ALL"
                Case 3782
                    Text = "WebShop YES"
                Case 3783
                    Text = "Webshop NO"
                Case 3784
                    Text = "EAN/GTIN number is not valid"

                Case 3785
                    Text = "Create Packing"
                Case 3786
                    Text = "Create Partial Delivery"
                Case 3787
                    Text = "Create Partial Invoice"
                ' The text ends with a colon, and 3789 holds the feature path that follows it.
                Case 3788
                    Text = "This order has no backlog at all. If you want to create a credit note then use following feature:"
                Case 3789
                    Text = "Copy order -> Create credit note"
                Case 3790
                    Text = "Create Qoutation"
                Case 3791
                    Text = "Quantity on hand is Zero"
                Case 3792
                    Text = "Salesman all"
                Case 3793
                    Text = "Salesman with orders"
                Case 3794
                    Text = "Salesman without orders"
                Case 3795
                    Text = "Please set path or select template to export"
                Case 3796
                    Text = "Attention: please proceed PO in Online Tool."
                Case 3797
                    Text = "Cannot print invoice, option checkbox is set on order"
                Case 3798
                    Text = "Branch/Salesman does not match"
                Case 3799
                    Text = "Do you want to delete sub items link document too?"
                Case 3800
                    Text = "Do you want to add document to sub items?"
                Case 3801
                    Text = "Copied order has inactive item/s"
                Case 3802
                    Text = "Salesman/Area does not match (Wiederverkauf)"
                Case 3803
                    Text = "Item is now set to inactive and there are still available qty on hand"
                Case 3804
                    Text = "Do you still want to save?"
                Case 3805
                    Text = "Main Item Is set to inactive check the list of sub-items And qty. on hand"
                Case 3806
                    Text = "Checkbox Option is checked total for position is 0.00"
                Case 3807
                    Text = "Changing area will also update order positions area. Do you want to continue?"
                ' Messages 3808, 3809 and 3810 read in that order around a user name.
                Case 3808
                    Text = "Following user is editing this record:"
                Case 3809
                    Text = "User:"
                Case 3810
                    Text = "Please don’t do any changes on this record."
                Case 3811
                    Text = "Account used is Inactive or Lock."
                Case 3812
                    Text = "Adding positions for webshop orders can cause difference of total amount between mivelor and shop."
                Case 3813
                    Text = "The following position is linked to Order/Pos."
                Case 3814
                    Text = "Could not delete position. Order Amount will be lesser than existing Akonto invoice/s Amount or Final invoice is already made"
                Case 3815
                    Text = "Could not make delivery on postion. Option checkbox is checked."
                Case 3816
                    Text = "Do you really want to copy this record?"
                Case 3817
                    Text = "Please enter a valid Shipment code"
                Case 3818
                    Text = "Attention, this article is not released. Would you like to add it anyway?"
                ' The bracketed name is not a $$$ marker and comes back literally. Any replacement
                ' happens outside this function.
                Case 3819
                    Text = "Attention, this article has been replaced by [Artrepnum]. Would you like to use the new article number?"
                Case 3820
                    Text = "Attention an article in the set is not released. Would you like to continue anyway?"
                Case 3821
                    Text = "This position has linked Order position."
                Case 3822
                    Text = "This position has linked Purchase Order position."
                Case 3823
                    Text = "Position could not be linked to different item."
                ' The "{username}" marker is not touched by the $$$ loop. It reaches the caller as
                ' literal text, and the caller has to replace it.
                Case 3824
                    Text = "Please set email address in user [{username}] details."
                Case 3825
                    Text = "Supplier order number"
                ' The text starts in lower case, so a count has to precede it.
                Case 3826
                    Text = "file(s) have been added"
                Case 3827
                    Text = "Following sub-categories are still needed to be link since some items are still using it."
                Case 3828
                    Text = "Records will not be saved unless the said categories are linked."
                Case 3829
                    Text = "Date is overdue."
                Case 3830
                    Text = "Selected location is deactivated."
                Case 3831
                    Text = "Do you want to takeover special price?"
                Case 3832
                    Text = "Position can not be deleted"
                Case 3833
                    Text = "Item has an existing order."
                Case 3834
                    Text = "Item has an invoice."
                Case 3835
                    Text = "Belrazo Shop"
                ' The text starts in lower case, so the name of what was synchronized has to
                ' precede it.
                Case 3836
                    Text = "was Successfully synch to webshop"
                Case 3837
                    Text = "Do you really want to disable Item on web?"
                Case 3838
                    Text = "Do you really want to enable Item on web?"
                Case 3839
                    Text = "Original"
                Case 3840
                    Text = "Original but without protection"
                Case 3841
                    Text = "Counting list"
                Case 3842
                    Text = "Already one PO is existing."
                Case 3843
                    Text = "Do you want to use existing PO and items selected should be added to it?"
                Case 3844
                    Text = "Delivery note cannot be printed because there is no available quantity"
                Case 3845
                    Text = "Can’t create document because delivery details not found"
                ' Same text as 1136, under its own key.
                Case 3846
                    Text = "New"
                Case 3847
                    Text = "Refurbished"
                Case 3848
                    Text = "Used"
                ' The highest number in the table. Any larger number matches no Case and returns
                ' an empty string unless the language file has it.
                Case 3849
                    Text = "Missing item entry in PO"
            End Select
        End If
        ' The loop consumes TempString from the front, so it works on a copy and Text keeps the
        ' full template. Placeholders are filled the same way whether the text came from the
        ' language file or from the table above.
        TempString = Text
        ' The result must start empty whichever branch ran above, because everything returned is
        ' built into Output from here on.
        Output = ""


        ' Look for and replace parameters
        Code = InStr(TempString, "$$$")
        ' InStr gives the 1-based position of the first "$$$", or 0 when there is none. A zero
        ' ends the loop at once, and a text without markers reaches the tail copy below unchanged.
        Do While Code
            ' Copies the text before the marker. For "The language file ($$$1) is missing." Code
            ' is 20, so the 19 characters "The language file (" go to Output. When the marker
            ' opens the text, Code is 1 and nothing is copied.
            Output = Output & Left(TempString, Code - 1)
            ' Skips the three dollar signs. In the example, Mid from position 23 leaves "1) is
            ' missing.". When the marker is the last thing in the text, Mid past the end gives an
            ' empty string.
            TempString = Mid(TempString, Code + 3)
            ' Only one character is read as the index, so markers run from $$$1 to $$$9. In
            ' "$$$12" the 1 picks the first argument and the 2 stays in the text as a plain digit.
            ' The character must be a digit. A letter, a space, or a $$$ at the very end of the
            ' text makes CInt throw InvalidCastException. At the end of the text, Left returns an
            ' empty string. The exception leaves this function, and that also holds for texts read
            ' from the language file.
            Counter = CInt(Left(TempString, 1))
            ' Drops the index digit, leaving ") is missing.". The next search and the final tail
            ' copy both work on this remainder. With the argument "de.lng" the example therefore
            ' ends as "The language file (de.lng) is missing.".
            TempString = Mid(TempString, 2)
            ' The next marker is searched in the rest of the template before the argument is
            ' appended. Arguments only ever go into Output, so text inside an argument is never
            ' scanned. An argument that itself contains "$$$" is copied as it is.
            Code = InStr(TempString, "$$$")
            ' The range check turns a marker with no matching argument into "???" instead of an
            ' exception. With no arguments at all the ParamArray is an empty array and UBound is
            ' -1, so every marker fails this test. For example, ShowMessage(214) returns "The
            ' language file (???) is missing.". Arguments beyond the highest marker are ignored.
            ' Markers count from 1. A $$$0 passes this test with index -1 and then throws, so $$$0
            ' must not appear in any text.
            If (Counter - 1) <= UBound(Parameter) Then
                ' An argument passed as Nothing is concatenated as an empty string. The same
                ' argument may serve several markers, and markers may appear in any order. Message
                ' 404 uses $$$3 before $$$1 and $$$2, so ("7", "Timeout", "C1") gives
                ' "...Catatalog:C1. Please contact the Database Administrator.  (7) - Timeout".
                Output = Output & Parameter(Counter - 1)
            Else
                'This should not happen
                Output = Output & "???"
            End If
        Loop
        ' Appends whatever follows the last marker, or the whole text when there was no marker.
        Output = Output & TempString
        TempString = ""
        ' A number known to neither the language file nor the table arrives here with an empty
        ' text and returns an empty string.
        ShowMessage = Output
    End Function

End Class
