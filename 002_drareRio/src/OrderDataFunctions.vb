' Supplies shared helper routines for order handling: profile-file lookups for captions and for a
' recent-orders list, check-digit calculations, string cleanup, and fixed tables that map customer
' and address field names to indexes, type codes and table names. Every profile read and write
' goes through one INI manager, and only the four-argument constructor gives it a file name.
' Get_DocLabel and GetMLO002FieldName read the company number and the form value, so CompanyNr and
' SetFormLangFile need to be assigned first. Each function catches its own exceptions and returns
' a fallback value instead of throwing.
Imports mivelorOrderVariables.OrderVariables
Imports mivelorOrderDeclarations.OrderDeclarations

Imports melraNo.Declares

''' <summary>
''' Adds the helpers below to OrderFilters; the fields hold per-instance settings, so an instance
''' carries its own company number, profile file and check-digit table.
''' </summary>
Public Class OrderDataFunctions : Inherits OrderFilters

    Private c_nDB As Short

    '*** Add classes
    Private c_Mess As calsaVel.Messages = Nothing
    ''' <summary>
    ''' Every profile read and write in this class goes through this manager; its file name is
    ''' assigned only in the four-argument constructor.
    ''' </summary>
    Private c_INI As New fenmeTia.INIManager
    ''' <summary>
    ''' Used by the check-digit, VESR, tab-stripping and length routines below through its Length
    ''' and GVal calls.
    ''' </summary>
    Private F As New fenmeTia.Formats

    ''' <summary>
    ''' Used as the key prefix in Get_DocLabel; it stays 0 until CompanyNr is set.
    ''' </summary>
    Private g_lCompanyNr As Short
    ''' <summary>
    ''' Handed to the profile lookup in GetMLO002FieldName; it is Nothing until SetFormLangFile is
    ''' set.
    ''' </summary>
    Private g_sFrmLngFile As String

    Private globalConst As OrderGlobalConstants

    ''' <summary>
    ''' Write-only setter for the company prefix; if it is never set, Get_DocLabel builds keys that
    ''' start with 0.
    ''' </summary>
    Public WriteOnly Property CompanyNr() As Short
        Set(ByVal Value As Short)
            g_lCompanyNr = Value
        End Set
    End Property
    ''' <summary>
    ''' Write-only setter for the value that GetMLO002FieldName passes to the profile reader with
    ''' each label lookup.
    ''' </summary>
    Public WriteOnly Property SetFormLangFile() As String
        Set(ByVal Value As String)
            g_sFrmLngFile = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the message helper first and then points the INI manager at sProfilename.
    ''' </summary>
    Public Sub New(ByVal bLangFileOK As Boolean, ByVal sMessLngFile As String, ByVal nDatabaseType As Short, ByVal sProfilename As String)
        MyBase.New()

        ' Any exception is swallowed; because the message helper is built first, a failure there
        ' also leaves INIFilename unassigned and later profile lookups without a file.
        Try

            c_Mess = New calsaVel.Messages(bLangFileOK, sMessLngFile)
            c_INI.INIFilename = sProfilename


        Catch excD As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Leaves c_Mess as Nothing and gives the INI manager no file name, so the profile-based
    ''' lookups rely on the other constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Looks up the label text for number X: first under a company-specific key in sSection1, then
    ''' under a plain key in sSection2, and returns the trimmed value or an empty string.
    ''' </summary>
    Public Function Get_DocLabel(ByVal X As Short, ByVal sSection1 As String, ByVal sSection2 As String, ByVal sLngFilename As String) As String
        Dim sTemp As String
        Dim sValue As String
        Dim sTemp1 As String
        Dim sValue1 As String

        Get_DocLabel = ""
        Try
            ' Example: with CompanyNr 3 and X 12 the first key is 3L12 and the fallback key is
            ' L12.
            sTemp1 = Trim$(CStr(g_lCompanyNr))
            sTemp = sTemp1 & "L" & Format$(X)
            ' Passes an empty third argument here, while the fallback read passes sLngFilename.
            sValue = c_INI.ReadProfileString(sSection1, sTemp, "")
            ' Only a non-empty company-specific value wins; an empty one falls through to the
            ' shared key.
            If sValue.Length > 0 Then
                Get_DocLabel = Trim$(sValue)
            Else
                sTemp = "L" & Format$(X)
                sValue1 = c_INI.ReadProfileString(sSection2, sTemp, sLngFilename)
                If sValue1.Length > 0 Then
                    Get_DocLabel = Trim$(sValue1)
                End If
            End If

        Catch excN As Exception

        End Try

    End Function

    ''' <summary>
    ''' Maps a column name, compared without regard to case, to a field caption. Each known name has
    ''' an English default and a label control key in the frmOrderHead section, and a non-blank
    ''' profile value for that key replaces the default.
    ''' </summary>
    Public Function GetMLO002FieldName(ByVal sOrigName As String) As String
        Dim sValue As String
        Dim sField As String
        Dim sControl As String
        Dim sSection As String

        GetMLO002FieldName = String.Empty
        sControl = String.Empty
        sSection = String.Empty
        Try
            ' A Nothing sOrigName throws here, and the catch leaves the empty result set above.
            Select Case sOrigName.ToUpper
                Case "Orhacctn1".ToUpper
                    GetMLO002FieldName = "A/R Account"
                    sControl = "Label7"
                    sSection = "frmOrderHead"
                Case "Orhacctn2".ToUpper
                    GetMLO002FieldName = "Revenue Account"
                    sControl = "Label8"
                    sSection = "frmOrderHead"
                Case "Orhcommission".ToUpper
                    GetMLO002FieldName = "Commission"
                    sControl = "Label28"
                    sSection = "frmOrderHead"
                Case "Orhcond".ToUpper
                    GetMLO002FieldName = "Condition"
                    sControl = "Label10"
                    sSection = "frmOrderHead"
                Case "Orhcontact".ToUpper
                    GetMLO002FieldName = "Contact Person"
                    sControl = "Label6"
                    sSection = "frmOrderHead"
                Case "Orhdateor".ToUpper
                    GetMLO002FieldName = "Order Date"
                    sControl = "Label2"
                    sSection = "frmOrderHead"
                Case "Orhdeldate".ToUpper
                    GetMLO002FieldName = "Delivery Date"
                    sControl = "Label3"
                    sSection = "frmOrderHead"
                Case "Orhship".ToUpper
                    GetMLO002FieldName = "Shipping Code"
                    sControl = "Label21"
                    sSection = "frmOrderHead"
                Case "Orhnum".ToUpper
                    GetMLO002FieldName = "Order Number"
                    sControl = "Label0"
                    sSection = "frmOrderHead"
                Case "Orhorby".ToUpper
                    GetMLO002FieldName = "Order By"
                    sControl = "Label4"
                    sSection = "frmOrderHead"
                Case "Orhorby2".ToUpper
                    GetMLO002FieldName = "Order By 2"
                    sControl = "Label27"
                    sSection = "frmOrderHead"
                Case "Orhsales".ToUpper
                    GetMLO002FieldName = "Salesman"
                    sControl = "Label9"
                    sSection = "frmOrderHead"
                Case "Wickart".ToUpper
                    GetMLO002FieldName = "Wickart"
                    sControl = "Label26"
                    sSection = "frmOrderHead"
                Case "OrderType".ToUpper
                    GetMLO002FieldName = "Order Type"
                    sControl = "Label33"
                    sSection = "frmOrderHead"
                Case "DeliveryCondition".ToUpper
                    GetMLO002FieldName = "Delivery Condition"
                    sControl = "Label34"
                    sSection = "frmOrderHead"
                Case "Objekt".ToUpper
                    GetMLO002FieldName = "Object"
                    sControl = "Label37"
                    sSection = "frmOrderHead"
                Case "Orhabc".ToUpper
                    GetMLO002FieldName = "ABC Code"
                    sControl = "Label38"
                    sSection = "frmOrderHead"
                Case "Orhbranch".ToUpper
                    GetMLO002FieldName = "Branch"
                    sControl = "Label39"
                    sSection = "frmOrderHead"
                Case "Orhpurchasenum".ToUpper
                    GetMLO002FieldName = "Purchase Nr"
                    sControl = "Label24"
                    sSection = "frmOrderHead"
                Case "Orhpurchasenum".ToUpper
                    GetMLO002FieldName = "Purchase Nr"
                    sControl = "Label24"
                    sSection = "frmOrderHead"
            End Select


            ' An unknown column leaves sControl empty, so the result is an empty string rather
            ' than the original name.
            If sControl <> "" Then
                sField = sControl
                sValue = c_INI.ReadProfileString(sSection, sField, g_sFrmLngFile)
                ' The blank test uses the trimmed text, but the value is returned untrimmed.
                If Trim$(sValue) <> "" Then
                    GetMLO002FieldName = sValue
                End If
            Else
                GetMLO002FieldName = ""
            End If

        Catch excN As Exception

        End Try

    End Function

    ''' <summary>
    ''' Keeps a most-recent-first list of up to ten entries, stored as Order1 to Order10 in the
    ''' Order Recent section, each in the form number;name.
    ''' </summary>
    Public Sub SaveOrderRecent(ByVal sWhatNr As String, ByVal sWhatName As String)
        Try
            Dim A() As String

            Dim sTemp As String
            Dim nCounter As Short
            Dim nCounter1 As Short

            nCounter = 1
            ' If the same number and name already sit in any slot, the routine returns and leaves
            ' the list untouched, so a repeated entry is not moved to the top.
            Do While (nCounter <= 10)
                sTemp = c_INI.ReadProfileString("Order Recent", "Order" & CStr(nCounter), "")
                If F.Length(sTemp) <> 0 Then
                    A = Split(sTemp, ";")
                    ' An entry without a semicolon splits into one part and is skipped by the
                    ' duplicate test.
                    If UBound(A) > 0 Then
                        If A(0) = sWhatNr And A(1) = sWhatName Then Exit Sub
                    End If
                End If
                nCounter = nCounter + 1
            Loop

            ' Indexes 1 to 10 are used; index 0 stays empty.
            Dim aStoreRecent(10) As String

            '1. Read Recent Files and store them in an array
            nCounter = 1
            ' Stops at the first empty slot, so nCounter ends as that slot's number, or 11 when
            ' all ten are filled. Entries stored after a gap are not read and are not moved.
            Do While (nCounter <= 10)
                sTemp = c_INI.ReadProfileString("Order Recent", "Order" & CStr(nCounter), "")
                If F.Length(sTemp) <> 0 Then
                    aStoreRecent(nCounter) = sTemp
                Else
                    'Zero length, empty entry, cannot read anymore beyond 
                    'this point
                    aStoreRecent(nCounter) = ""
                    Exit Do
                End If
                nCounter = nCounter + 1
            Loop

            '2. Save current file as recent one
            c_INI.SaveProfileString("Order Recent", "Order1", sWhatNr & ";" & sWhatName, "")

            '3. Save former recent files
            If nCounter > 10 Then nCounter = 10
            ' Shifts the stored entries down one slot. With three filled slots, nCounter is 4 and
            ' entries 1 to 3 go to slots 2 to 4. With all ten filled, the cap at 10 moves entries
            ' 1 to 9 into slots 2 to 10 and drops the old tenth entry.
            For nCounter1 = 1 To nCounter - 1
                c_INI.SaveProfileString("Order Recent", "Order" & CStr(nCounter1 + 1), aStoreRecent(nCounter1), "")
            Next

        Catch excS As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Blank or whitespace text gives False. Otherwise CBool decides, which accepts the True and
    ''' False words and numeric text, and any text it cannot convert also yields False through the
    ''' catch.
    ''' </summary>
    Public Function GetBoolean(ByVal sTemp As String) As Boolean
        Try
            If Trim$(sTemp) = "" Then
                GetBoolean = False
            Else
                GetBoolean = CBool(sTemp)
            End If
        Catch excC As Exception
            GetBoolean = False
        End Try

    End Function

    ''' <summary>
    ''' Returns the input text itself, not a reformatted date, when it parses as a date later than
    ''' the OLE base date. Nothing, blank text, unparsable text and earlier dates give an empty
    ''' string.
    ''' </summary>
    Public Function GetDate(ByVal sTemp1 As Object) As String
        GetDate = String.Empty
        Dim dTemp As Date
        Dim sTemp As String

        Try
            If Not IsNothing(sTemp1) Then
                sTemp = sTemp1.ToString
                If Trim$(sTemp) = "" Then
                    GetDate = ""
                Else
                    ' Date.Parse follows the current culture, so the same text can be accepted or
                    ' rejected depending on regional settings.
                    dTemp = Date.Parse(sTemp)
                    ' ToOADate counts days from the OLE base date, so that day's midnight gives 0
                    ' and is rejected along with anything earlier.
                    If dTemp.ToOADate > 0 Then
                        GetDate = sTemp
                    Else
                        GetDate = ""
                    End If

                End If
            End If
        Catch excC As Exception
            GetDate = ""
        End Try

    End Function

    ''' <summary>
    ''' Nothing gives an empty string; anything else is converted with ToString and trimmed.
    ''' </summary>
    Public Function ReturnTag(ByVal obj As Object) As String
        ReturnTag = String.Empty
        Try
            If Not IsNothing(obj) Then
                ReturnTag = Trim$(obj.ToString)
            End If
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Computes a single check digit by chaining through the table. The running row starts at 0,
    ''' each digit of the input picks a character in the current row, and that character becomes the
    ''' next row number; characters that are not digits are skipped.
    ''' </summary>
    Public Function ReturnCheckDigit(ByVal sWhatNumber As String) As Short
        ' Static locals in an instance method belong to the object, so the table is filled once
        ' per instance on the first call, guarded by bNO.
        Static pCDigit(10) As String
        Dim nCounter As Short
        Dim sWork As String
        Dim A As Short
        Dim nCol As Short
        Static bNO As Boolean

        Try

            If Not bNO Then
                pCDigit(0) = "09468271350"
                pCDigit(1) = "94682713509"
                pCDigit(2) = "46827135098"
                pCDigit(3) = "68271350947"
                pCDigit(4) = "82713509466"
                pCDigit(5) = "27135094685"
                pCDigit(6) = "71350946824"
                pCDigit(7) = "13509468273"
                pCDigit(8) = "35094682712"
                pCDigit(9) = "50946827131"
                bNO = True
            End If

            nCol = 0
            For nCounter = 1 To F.Length(sWhatNumber)
                sWork = Mid$(sWhatNumber, nCounter, 1)
                If sWork Like "[0-9]" Then
                    ' Adds 1 because Mid$ is 1-based, so digit d reads column d + 1 of the current
                    ' row.
                    A = CDbl(F.GVal(Mid$(sWhatNumber, nCounter, 1))) + 1
                    nCol = CShort(F.GVal(Mid$(pCDigit(nCol), A, 1)))
                End If
            Next
            ' The check digit is the last of the eleven characters in the final row, a column that
            ' no input digit reaches. An empty or digit-free input reads it from row 0.
            ReturnCheckDigit = CShort(F.GVal(Right$(pCDigit(nCol), 1)))

        Catch excC As Exception

        End Try
    End Function

    ''' <summary>
    ''' Computes a weighted modulus 11 check digit. Digits are read from the right with the weights
    ''' 2, 3, 4, 5, 6, 7 repeating, non-digits are skipped, and the result is 11 minus the
    ''' remainder, or 0 when the remainder is 0.
    ''' </summary>
    Public Function ReturnCheckDigit11(ByVal sWhatNumber As String) As Short
        Dim sWeight As String
        Dim nWeight As Short '1 - 6
        Dim nCounter As Short
        Dim sWork As String
        Dim nSUM As Double
        Dim nModSUM As Short

        Try
            sWeight = "234567"
            nWeight = 0

            nSUM = 0
            For nCounter = F.Length(sWhatNumber) To 1 Step -1
                sWork = Mid$(sWhatNumber, nCounter, 1)
                If sWork Like "[0-9]" Then
                    ' The weight index restarts at 1 after the sixth digit, so the seventh digit
                    ' from the right gets weight 2 again.
                    nWeight += 1
                    If nWeight > 6 Then nWeight = 1
                    nSUM = nSUM + CDbl(F.GVal(sWork)) * CDbl(F.GVal(Mid$(sWeight, nWeight, 1)))
                End If
            Next

            ' Example: 123 gives 3*2 + 2*3 + 1*4 = 16, remainder 5, check digit 6. A remainder of
            ' 1 yields 10, which this routine returns as is.
            nModSUM = nSUM Mod 11
            If nModSUM = 0 Then
                ReturnCheckDigit11 = 0
            Else
                ReturnCheckDigit11 = 11 - nModSUM
            End If

        Catch excC As Exception

        End Try
    End Function

    ''' <summary>
    ''' Splits the text on hyphens into up to three digit groups, ignoring other characters, and
    ''' joins them as 2 + 6 + 1 digits. Short groups are left-padded with zeros, and only the
    ''' rightmost digits of a longer group are kept.
    ''' </summary>
    Public Function PrepareVESRNr(ByVal sWhatVESR As String) As String
        Dim sFull() As String
        Dim sWork As String
        Dim nCounter As Short
        Dim nCounter1 As Short
        PrepareVESRNr = String.Empty
        sWork = String.Empty

        Try
            ReDim sFull(2)
            nCounter1 = 0

            For nCounter = 1 To F.Length(sWhatVESR)
                Select Case Mid$(sWhatVESR, nCounter, 1)
                    Case "0" To "9"
                        sWork = sWork + Mid$(sWhatVESR, nCounter, 1)
                    Case "-"
                        ' A hyphen closes the current group; after the third hyphen the loop stops
                        ' and any later characters are ignored.
                        sFull(nCounter1) = sWork
                        nCounter1 = nCounter1 + 1
                        sWork = ""
                End Select
                If nCounter1 > 2 Then Exit For
            Next

            ' Digits after the last hyphen become the third group. With no hyphen at all, every
            ' digit lands here and the first two groups become zeros.
            If Not (sWork = "") Then
                sFull(2) = sWork
            End If

            ' Example: 01-12345-6 gives 01, 012345 and 6, so the result is 010123456.
            PrepareVESRNr = Right$("00" + sFull(0), 2) & Right$("000000" + sFull(1), 6) & Right$("0" + sFull(2), 1)

        Catch excC As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns the given path unchanged.
    ''' </summary>
    Public Function GetUNCPath(ByVal sWhatPath As String) As String
        GetUNCPath = String.Empty

        Try
            GetUNCPath = sWhatPath
        Catch excU As Exception

        End Try
    End Function

    ''' <summary>
    ''' Replaces each tab with exactly eight spaces, without aligning to tab stops, so a tab between
    ''' a and b gives a, then eight spaces, then b.
    ''' </summary>
    Public Function StripTabC(ByVal sWhat As String) As String
        Dim nLen As Short
        Dim nPos As Short
        Dim nPosOld As Short
        Dim sSpace As String
        StripTabC = String.Empty

        Try
            sSpace = Space(8)
            nLen = F.Length(sWhat)
            nPos = 0
            nPosOld = 1
            While (True)
                ' Searches from just past the previous tab; each pass appends the text before the
                ' tab plus the spaces.
                nPos = InStr(nPosOld, sWhat, vbTab)
                If nPos <> 0 Then
                    StripTabC = StripTabC & Mid$(sWhat, nPosOld, nPos - nPosOld) & sSpace
                    nPosOld = nPos + 1
                Else
                    ' Right$ takes the remaining nLen - (nPosOld - 1) characters, which is the
                    ' tail after the last tab, or the whole string when there was no tab.
                    StripTabC = StripTabC & Right$(sWhat, nLen - (nPosOld - 1))
                    Exit Function
                End If
            End While

        Catch excS As Exception

        End Try

    End Function

    ''' <summary>
    ''' Replaces each line feed with a tab. Carriage returns are kept, so a CR LF pair becomes CR
    ''' followed by a tab.
    ''' </summary>
    Public Function StripLFTABC(ByVal sWhat As String) As String
        Dim nLen As Short
        Dim nPos As Short
        Dim nPosOld As Short
        StripLFTABC = String.Empty

        Try
            nLen = F.Length(sWhat)
            nPos = 0
            nPosOld = 1
            While (True)
                nPos = InStr(nPosOld, sWhat, vbLf)
                If nPos <> 0 Then
                    StripLFTABC = StripLFTABC & Mid$(sWhat, nPosOld, nPos - nPosOld)
                    StripLFTABC = StripLFTABC & vbTab
                    nPosOld = nPos + 1
                Else
                    ' Appends whatever follows the last line feed, or the whole text if none was
                    ' found.
                    StripLFTABC = StripLFTABC & Right$(sWhat, nLen - (nPosOld - 1))
                    Exit Function
                End If
            End While

        Catch excS As Exception

        End Try

    End Function

    ''' <summary>
    ''' Maps an index from 0 to 23 to a customer or address column name; any other index gives an
    ''' empty string. GetCustFieldName2 is the reverse mapping, so both lists must change together.
    ''' </summary>
    Public Function GetCustFieldName1(ByVal nWhat As Short) As String
        GetCustFieldName1 = String.Empty

        Try

            Select Case nWhat
                Case 0
                    GetCustFieldName1 = "Cusnum"
                Case 1
                    GetCustFieldName1 = "Cusplace"
                Case 2
                    GetCustFieldName1 = "Cusname"
                Case 3
                    GetCustFieldName1 = "Cusshon"
                Case 4
                    GetCustFieldName1 = "Cuszipc"
                Case 5
                    GetCustFieldName1 = "Cuscount"
                Case 6
                    GetCustFieldName1 = "Cusacctn1"
                Case 7
                    GetCustFieldName1 = "Cusacctn2"
                Case 8
                    GetCustFieldName1 = "Adraddr1"
                Case 9
                    GetCustFieldName1 = "Adraddr2"
                Case 10
                    GetCustFieldName1 = "Adraddr3"
                Case 11
                    GetCustFieldName1 = "Adraddr4"
                Case 12
                    GetCustFieldName1 = "Cuscomm1"
                Case 13
                    GetCustFieldName1 = "Cuscomm2"
                Case 14
                    GetCustFieldName1 = "Cuscomm3"
                Case 15
                    GetCustFieldName1 = "Cuscomm4"
                Case 16
                    GetCustFieldName1 = "Cuscomm5"
                Case 17
                    GetCustFieldName1 = "Cuscomm6"
                Case 18
                    GetCustFieldName1 = "Cuscomm7"
                Case 19
                    GetCustFieldName1 = "Cuscomm8"
                Case 20
                    GetCustFieldName1 = "Cuscomm9"
                Case 21
                    GetCustFieldName1 = "Cuscomm10"
                Case 22
                    GetCustFieldName1 = "Cuscurrency"
                Case 23
                    GetCustFieldName1 = "Cusbranch"
            End Select

        Catch excS As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reverses GetCustFieldName1 using exact string matches. A name that is not listed leaves the
    ''' result at its default of 0, the same value as Cusnum.
    ''' </summary>
    Public Function GetCustFieldName2(ByVal sOrigName As String) As Short
        Try

            Select Case sOrigName
                Case "Cusnum"
                    GetCustFieldName2 = 0
                Case "Cusplace"
                    GetCustFieldName2 = 1
                Case "Cusname"
                    GetCustFieldName2 = 2
                Case "Cusshon"
                    GetCustFieldName2 = 3
                Case "Cuszipc"
                    GetCustFieldName2 = 4
                Case "Cuscount"
                    GetCustFieldName2 = 5
                Case "Cusacctn1"
                    GetCustFieldName2 = 6
                Case "Cusacctn2"
                    GetCustFieldName2 = 7
                Case "Adraddr1"
                    GetCustFieldName2 = 8
                Case "Adraddr2"
                    GetCustFieldName2 = 9
                Case "Adraddr3"
                    GetCustFieldName2 = 10
                Case "Adraddr4"
                    GetCustFieldName2 = 11
                Case "Cuscomm1"
                    GetCustFieldName2 = 12
                Case "Cuscomm2"
                    GetCustFieldName2 = 13
                Case "Cuscomm3"
                    GetCustFieldName2 = 14
                Case "Cuscomm4"
                    GetCustFieldName2 = 15
                Case "Cuscomm5"
                    GetCustFieldName2 = 16
                Case "Cuscomm6"
                    GetCustFieldName2 = 17
                Case "Cuscomm7"
                    GetCustFieldName2 = 18
                Case "Cuscomm8"
                    GetCustFieldName2 = 19
                Case "Cuscomm9"
                    GetCustFieldName2 = 20
                Case "Cuscomm10"
                    GetCustFieldName2 = 21
                Case "Cuscurrency"
                    GetCustFieldName2 = 22
                Case "Cusbranch"
                    GetCustFieldName2 = 23
            End Select

        Catch excS As Exception

        End Try

    End Function

    ''' <summary>
    ''' Classifies a field name by code: the first list gives 0, the two date-stamp names give 2,
    ''' the four flag-like names give 3, and every other name gives 1.
    ''' </summary>
    Public Function GetFieldType(ByVal sField As String) As Short
        GetFieldType = -1
        Try

            Select Case sField
                Case "Cusnum", "Cusadnum", "Cusdeladnum", _
                     "Cuscredit", "Cussales", _
                     "Cusacokey", "Cusdelacokey", _
                     "Cuspricecat", "Cusdisccat", "Cusremindlevel", _
                    "Cuscorracokey", "Cuscorradnum", "CusBESR", "Cusbranch", "Cusdiscmatrix", "Cusdisc"
                    GetFieldType = 0
                Case "Date Entered", "Date Updated"
                    GetFieldType = 2

                Case "Cusremind", "Inactive", "Lock", "CashPay"
                    GetFieldType = 3
                Case Else
                    GetFieldType = 1
            End Select


        Catch excS As Exception
        End Try
    End Function

    ''' <summary>
    ''' Only the four Adraddr columns map to MLA001. Every other name, listed or not, maps to
    ''' MLC001, so the first Case gives the same result as Case Else.
    ''' </summary>
    Public Function GetTableName(ByVal sField As String) As String
        GetTableName = String.Empty

        Try
            Select Case sField
                Case "Cusplace", "Cuszipc", _
                     "Cusname", "Cusshon", _
                     "Cuscount", "Cusacctn1", "Cusacctn2", _
                     "Cuscomm1", "Cuscomm2", "Cuscomm3", "Cuscomm4", _
                     "Cuscomm5", "Cuscomm6", "Cuscomm7", "Cuscomm8", _
                     "Cuscomm9", "Cuscomm10", "Cuscurrency"
                    GetTableName = "MLC001"
                Case "Adraddr1", "Adraddr2", _
                     "Adraddr3", "Adraddr4"
                    GetTableName = "MLA001"
                Case Else
                    GetTableName = "MLC001"
            End Select
        Catch excS As Exception
        End Try
    End Function

    ''' <summary>
    ''' Cuts a value to a fixed length chosen by its address field, using GetLenString; fields that
    ''' are not listed come back unchanged. Example: a 45-character Adraddr1 value comes back as its
    ''' first 30 characters.
    ''' </summary>
    Public Function GetFormattedWebString(ByVal sField As String, ByVal sString As String) As String
        GetFormattedWebString = String.Empty

        Try
            Select Case sField
                Case "Adrshon"
                    GetFormattedWebString = GetLenString(sString, 10)
                Case "Adrname"
                    GetFormattedWebString = GetLenString(sString, 50)
                Case "Adraddr1", "Adraddr2", _
                    "Adraddr3", "Adraddr4"
                    GetFormattedWebString = GetLenString(sString, 30)
                Case "Adrarea"
                    GetFormattedWebString = GetLenString(sString, 20)
                Case "Adrplace"
                    GetFormattedWebString = GetLenString(sString, 30)
                Case "Adrcount"
                    GetFormattedWebString = GetLenString(sString, 3)
                Case "Adrphone"
                    GetFormattedWebString = GetLenString(sString, 20)
                Case "Adrfax"
                    GetFormattedWebString = GetLenString(sString, 20)
                Case "Adremail"
                    GetFormattedWebString = GetLenString(sString, 100)

                Case Else
                    GetFormattedWebString = sString
            End Select

        Catch excS As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the first nLen characters when the text is longer, otherwise the text as given. A
    ''' negative nLen makes Left$ throw, and the catch leaves an empty result.
    ''' </summary>
    Public Function GetLenString(ByVal sTemp As String, ByVal nLen As Short) As String
        GetLenString = String.Empty

        Try
            If F.Length(sTemp) > nLen Then
                GetLenString = Left$(sTemp, nLen)
            Else
                GetLenString = sTemp
            End If
        Catch excC As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 for the first list, 2 for the numbered date fields and the two date stamps, 3 for
    ''' the check and inactive flags, 4 for Cusdeladnum and Cuscorradnum, and 1 otherwise. The
    ''' date-stamp names get the same code 2 as in GetFieldType.
    ''' </summary>
    Public Function GetMLA001FieldType(ByVal sFieldname As String) As Short
        GetMLA001FieldType = 1
        Try
            Select Case sFieldname
                Case "Adrnum", "Adrpagecall", "Adrpagecall2", _
                    "Financial", "Qualification", "Diseases", _
                    "Adrnumfield1", "Adrnumfield2", _
                    "Adrnumfield3", "Adrnumfield4", "Adrnumfield5", _
                    "Adrnumfield6", "Adrnumfield7", "Adrnumfield8", _
                    "Adrnumfield9", "Adrnumfield10", "Adrnumfield11", _
                    "Adrnumfield12", "Adrnumfield13", "Adrnumfield14", "Adrnumfield15"
                    GetMLA001FieldType = 0
                Case "Adrdate1", "Adrdate2", "Adrdate3", _
                    "Adrdate4", "Adrdate5", "Adrdate6", "Adrdate7", _
                    "Adrdate8", "Adrdate9", "Adrdate10", "Adrdate11", _
                    "Adrdate12", "Adrdate13", "Adrdate14", "Adrdate15", _
                    "Adrdate16", "Adrdate17", "Adrdate18", "Adrdate19", _
                    "Adrdate20", "Adrdate21", "Adrdate22", "Adrdate23", _
                    "Adrdate24", "Adrdate25", "Adrdate26", "Adrdate27", _
                    "Adrdate28", "Adrdate29", "Adrdate30", _
                    "Date Entered", "Date Updated"
                    GetMLA001FieldType = 2
                Case "Adrcheck1", "Adrcheck2", "Adrcheck3", _
                    "Adrcheck4", "Adrcheck5", "Adrcheck6", "Adrcheck7", _
                    "Adrcheck8", "Adrcheck9", "Adrcheck10", "Adrcheck11", _
                    "Adrcheck12", "Adrcheck13", "Adrcheck14", "Adrcheck15", _
                    "Adrinactive", "AdrInactive"
                    GetMLA001FieldType = 3
                Case "Cusdeladnum", "Cuscorradnum"
                    GetMLA001FieldType = 4
                Case Else
                    GetMLA001FieldType = 1
            End Select
        Catch excS As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns the text inside an Object. The parts use custom numeric patterns rather than culture
    ''' date formats, so month 3 and day 5 always appear as 03 and 05.
    ''' </summary>
    Public Function ReturnPDFDate(ByVal dDate As Date) As Object
        Dim sDate As String = String.Empty
        Try

            ' Year, month and day are joined with zero padding, so the text is always eight
            ' digits long in the form YYYYMMDD.
            sDate = sDate & dDate.Year.ToString("0000")
            sDate = sDate & dDate.Month.ToString("00")
            sDate = sDate & dDate.Day.ToString("00")

        Catch excD As Exception
            sDate = ""
        End Try

        Return sDate
    End Function
End Class
