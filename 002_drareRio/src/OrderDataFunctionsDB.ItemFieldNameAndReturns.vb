' Turns internal stock-item field names into display labels, and turns codes or numeric IDs into
' descriptions read from database tables. GetItemFieldName first takes a label from the "Stocks
' Fields" INI section. It then picks a built-in English fallback and a form label index for the
' name. For indexed fields it lets item-details form labels replace or back up that INI value.
' Each Return* lookup calls FindADORecord with a table or index name, a key column and a key
' value, then reads one column from the first row found. Every method swallows exceptions and
' returns an empty or partial string rather than failing.
Option Strict Off
Option Explicit On

Imports System
Imports fenmeTia.Formats

Imports mivelor.Components.WinInterface
Imports calsaVel
Imports fenmeTia
Imports vallaTro
Imports fennoNex

Partial Public Class OrderDataFunctionsDB


	
    ''' <summary>
    ''' Builds the label for sOrigName and, through the ByRef sType, reports the type code of the
    ''' known fields. Any name missing from the Select Case leaves sType as the caller passed it and
    ''' has no fallback label. So for such a name the result is only the "Stocks Fields" INI value,
    ''' or an empty string.
    ''' </summary>
    Public Function GetItemFieldName(ByVal sOrigName As String, ByRef sType As String, ByVal sLang As String) As String
        Dim sResult As String = String.Empty
        Dim sKey As String = String.Empty
        Dim sIniValue As String = String.Empty
        Dim sBackLabel As String = String.Empty
        Dim sFormName As String = String.Empty
        Dim sSection As String = String.Empty
        Try

            Dim lIndex As Short
            Dim lcIndex As Short
            ' The value -1 means "no form label"; a matched field sets lIndex for a plain label or
            ' lcIndex for a check label, and never both.
            lIndex = -1
            lcIndex = -1

            sKey = sOrigName
            ' This is the first label source, read by the raw field name with sLang as the third
            ' argument. Later steps can still override or replace it.
            sIniValue = c_INI.ReadProfileString("Stocks Fields", sKey, sLang)

            If sIniValue <> "" Then sResult = sIniValue.Trim

            ' Each case sets at most one index, an English fallback label in sBackLabel, and
            ' sType. The index numbers do not follow the order of the cases; for example Artprice
            ' uses 21 and Artpurchasep uses 19.
            Select Case sOrigName
                Case "Artnum"
                    lIndex = 0
                    sBackLabel = "Item Nr."
                    sType = "1"
                Case "Artdesl1"
                    lIndex = 1
                    sBackLabel = "Description 1"
                    sType = "1"
                Case "Artdesl1ex"
                    lIndex = 67
                    sBackLabel = "Desc. Ext. 1"
                    sType = "1"
                Case "Artdesl2"
                    lIndex = 2
                    sBackLabel = "Description 2"
                    sType = "1"
                Case "Artdesl2ex"
                    lIndex = 68
                    sBackLabel = "Desc. Ext. 2"
                    sType = "1"
                Case "Artdesl3"
                    lIndex = 3
                    sBackLabel = "Description 3"
                    sType = "1"
                Case "Artdesl3ex"
                    lIndex = 69
                    sBackLabel = "Desc. Ext. 3"
                    sType = "1"
                Case "Artsupnum"
                    lIndex = 4
                    sBackLabel = "Supplier Nr."
                    sType = "2"
                Case "Artnumsup"
                    lIndex = 5
                    sBackLabel = "Supplier Item Nr."
                    sType = "1"
                Case "Artprice"
                    lIndex = 21
                    sBackLabel = "Selling Price"
                    sType = "2"
                Case "Artpurchasep"
                    lIndex = 19
                    sBackLabel = "Final Purchase Price"
                    sType = "2"
                Case "Artunit"
                    lIndex = 14
                    sBackLabel = "Unit"
                    sType = "1"
                Case "Artweight"
                    lIndex = 13
                    sBackLabel = "Weight in g"
                    sType = "1"
                Case "Artvatcat"
                    ' The index here comes from the constant adBoolean rather than a literal, so
                    ' this field's form label keys depend on that constant's value.
                    lIndex = adBoolean
                    sBackLabel = "VAT Category"
                    sType = "1"
                Case "Artcategory"
                    lIndex = 10
                    sBackLabel = "Category"
                    sType = "1"
                Case "Artabc"
                    lIndex = 15
                    sBackLabel = "ABC Code"
                    sType = "1"
                Case "Artloc"
                    lIndex = 12
                    sBackLabel = "Location"
                    sType = "1"
                Case "Artqtyonhand"
                    lIndex = 6
                    sBackLabel = "Qty. on hand"
                    sType = "2"
                Case "Artminstock"
                    lIndex = 8
                    sBackLabel = "Min. Stock"
                    sType = "2"
                Case "Artqtyminord"
                    lIndex = 9
                    sBackLabel = "Min. Order"
                    sType = "2"
                Case "Artqtyonorder"
                    lIndex = 7
                    sBackLabel = "Qty on Order"
                    sType = "2"
                Case "Artqtylastcou"
                    lIndex = 16
                    sBackLabel = "Last Count"
                    sType = "2"
                Case "Artqtyfreeze"
                    lIndex = 17
                    sBackLabel = "Freeze Qty."
                    sType = "2"
                Case "Artcountcode"
                    lIndex = 18
                    sBackLabel = "Count Code"
                    sType = "1"
                Case "Artfactor"
                    lIndex = 20
                    sBackLabel = "Factor"
                    sType = "2"
                Case "Artcomm1"
                    lIndex = 33
                    sBackLabel = "Comment 01"
                    sType = "1"
                Case "Artcomm2"
                    lIndex = 34
                    sBackLabel = "Comment 02"
                    sType = "1"
                Case "Artcomm3"
                    lIndex = 35
                    sBackLabel = "Comment 03"
                    sType = "1"
                Case "Artcomm4"
                    lIndex = 36
                    sBackLabel = "Comment 04"
                    sType = "1"
                Case "Artcomm5"
                    lIndex = 37
                    sBackLabel = "Comment 05"
                    sType = "1"
                Case "Artcomm6"
                    lIndex = 38
                    sBackLabel = "Comment 06"
                    sType = "1"
                Case "Artcomm7"
                    lIndex = 39
                    sBackLabel = "Comment 07"
                    sType = "1"
                Case "Artcomm8"
                    lIndex = 40
                    sBackLabel = "Comment 08"
                    sType = "1"
                Case "Artcomm9"
                    lIndex = 41
                    sBackLabel = "Comment 09"
                    sType = "1"
                Case "Artcomm10"
                    lIndex = 42
                    sBackLabel = "Comment 10"
                    sType = "1"
                ' Check items use lcIndex, so their form keys are built with the CH/CHK prefixes
                ' instead of L/lbl, and their sType is "4".
                Case "ArtStockItem"
                    lcIndex = 0
                    sBackLabel = "Stock Item"
                    sType = "4"
                Case "ArtCashItem"
                    lcIndex = 1
                    sBackLabel = "Cash Item"
                    sType = "4"
                Case "Artaccountnr"
                    lIndex = 24
                    sBackLabel = "Account Nr."
                    sType = "1"
                Case "Artgroup"
                    lIndex = 25
                    sBackLabel = "Item Group"
                    sType = "1"
                Case "Artpurpricefc"
                    lIndex = 26
                    sBackLabel = "Price in For. Cur."
                    sType = "2"
                Case "Artforcurrency"
                    lIndex = 27
                    sBackLabel = "For. Currency"
                    sType = "1"
                Case "Arttranspo"
                    lIndex = 28
                    sBackLabel = "Transportation"
                    sType = "2"
                Case "Artsetnum"
                    lIndex = 29
                    sBackLabel = "Set Nr."
                    sType = "2"
                Case "Artsetmember"
                    lcIndex = 2
                    sBackLabel = "Set Member"
                    sType = "4"
                Case "Artgraphics"
                    lIndex = 30
                    sBackLabel = "Graphics"
                    sType = "1"
                Case "Artexchrate"
                    lIndex = 32
                    sBackLabel = "Exch. Rate"
                    sType = "2"
                Case "Artpurprice1"
                    lIndex = 31
                    sBackLabel = "Purchase Price 1"
                    sType = "2"
                Case "PTWeeks"
                    ' PTWeeks sets no index, so the form-label chain below is skipped; if the
                    ' message text is empty, the hard-coded English text is used.
                    sBackLabel = g_Messages.ShowMessage(2420)
                    If sBackLabel = "" Then sBackLabel = "PT in Weeks"
                    sType = "2"
                Case "Artcomm11"
                    lIndex = 43
                    sBackLabel = "Comment 11"
                    sType = "1"
                Case "Artsupdesc"
                    lIndex = 48
                    sBackLabel = "Supplier Desc."
                    sType = "1"
                Case "Artdeditem"
                    lcIndex = 3
                    sBackLabel = "Deduct Item"
                    sType = "4"
                Case "Artsupdescex"
                    lIndex = 50
                    sBackLabel = "Sup. Desc. Extension"
                    sType = "1"
                Case "Artsupcurrency"
                    lIndex = 49
                    sBackLabel = "Supplier Currency"
                    sType = "1"
                Case "ArtikelType"
                    lIndex = 58
                    sBackLabel = "Artikel Type"
                    sType = "1"
                Case "Artcomm13"
                    lIndex = 70
                    sBackLabel = "Comment 13"
                    sType = "1"
                Case "Artcomm14"
                    lIndex = 71
                    sBackLabel = "Comment 14"
                    sType = "1"
                Case "Artcomm15"
                    lIndex = 72
                    sBackLabel = "Comment 15"
                    sType = "1"
                Case "Artcomm16"
                    lIndex = 73
                    sBackLabel = "Comment 16"
                    sType = "1"
                Case "Artcomm17"
                    lIndex = 74
                    sBackLabel = "Comment 17"
                    sType = "1"
                Case "Artcomm18"
                    lIndex = 75
                    sBackLabel = "Comment 18"
                    sType = "1"
                Case "Artcomm19"
                    lIndex = 76
                    sBackLabel = "Comment 19"
                    sType = "1"
                Case "Artcomm20"
                    lIndex = 77
                    sBackLabel = "Comment 20"
                    sType = "1"
                Case "Artmemo"
                    ' Unlike PTWeeks, Artmemo has no hard-coded fallback, so an empty message
                    ' leaves the result to the "Stocks Fields" value alone.
                    sBackLabel = g_Messages.ShowMessage(1403)
                    sType = "1"
                Case "Wickart"
                    lIndex = 62
                    sBackLabel = "Bereich"
                    sType = "2"
            End Select

            'Old INTACT DB Fields names
            'BEGIN
            'CASES 1
            If lIndex >= 0 Or lcIndex >= 0 Then
                ' Form-label overrides apply only to fields with an index, and they are tried in
                ' order until one gives a non-empty value. For Artprice (lIndex 21) the keys tried
                ' are "L", then "<company>-L", then "lbl", each followed by the formatted 21.
                sFormName = "frmItemDetails"
                sSection = ""
                If lIndex >= 0 Then
                    sKey = "L" & Format(lIndex, "")
                Else
                    sKey = "CH" & Format(lcIndex, "")
                End If
                ' This first source is GetLabel5, looked up for the current company and the
                ' item-details form.
                sIniValue = GetLabel5(g_lCompanyNr, sFormName, sKey)
                'CASES 2
                If sIniValue <> "" Then
                    sBackLabel = sIniValue.Trim
                    ' Clearing sResult makes this company form label win even over a non-empty
                    ' "Stocks Fields" value, because the fallback step below then copies
                    ' sBackLabel into sResult.
                    sResult = ""
                Else
                    If lIndex >= 0 Then
                        ' This second source is the same form section in the INI file, keyed by
                        ' the trimmed company number. Here sResult is not cleared, so a "Stocks
                        ' Fields" value found earlier still takes precedence.
                        sKey = Trim(g_lCompanyNr) & "-L" & Format(lIndex, "")
                    Else
                        sKey = Trim(g_lCompanyNr) & "-CH" & Format(lcIndex, "")
                    End If
                    sIniValue = c_INI.ReadProfileString(sFormName, sKey, "")
                    'CASES 3
                    If sIniValue <> "" Then
                        sBackLabel = sIniValue.Trim
                    Else
                        If lIndex >= 0 Then
                            sKey = "lbl" & Format(lIndex, "")
                        Else
                            sKey = "CHK" & Format(lcIndex, "")
                        End If
                        ' This last source is the form's language file, named by g_sFrmLngFile,
                        ' keyed by "lbl" or "CHK" plus the index.
                        sIniValue = c_INI.ReadProfileString(sFormName, sKey, g_sFrmLngFile)
                        'CASES 4
                        If sIniValue <> "" Then
                            sBackLabel = sIniValue.Trim
                        End If
                    End If
                End If
            End If
            'END

            If sBackLabel <> "" And sResult = "" Then
                ' sBackLabel is used only when no earlier step left a value in sResult.
                sResult = sBackLabel
            End If
            ' One trailing colon is removed, so a label stored as "Supplier Nr.:" is returned as
            ' "Supplier Nr.".
            If Right(sResult.Trim, 1) = ":" Then sResult = Left(sResult, Len(sResult) - 1)
        Catch ex As Exception
        End Try

        ' If an exception occurs, whatever sResult held at that point is returned. The trimmed
        ' text is passed through F.StripULine on every path.
        Return F.StripULine(sResult.Trim)
    End Function
	
	''' <summary>
	''' Returns the Description of the ABC code record matching sWhatCode, or an empty string when
	''' there is no match or an error occurs.
	''' </summary>
	Public Function ReturnABCCode(ByVal sWhatCode As String) As String
		Dim sAbcCode As String = String.Empty
        Try
            ' An empty code returns an empty string without querying the database.
            If sWhatCode = "" Then Exit Try

            Dim dv As DataView = Nothing

            ' String codes are passed to FindADORecord with a "::" prefix, while the numeric-ID
            ' lookups in this class pass the bare number. The first two arguments here are 0 and
            ' 1.
            If FindADORecord(0, 1, dv, "ABC Codes 2", "Code", "::" & sWhatCode, "", False) = True Then
                sAbcCode = Format(dv(0).Item("Description").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try

        Return sAbcCode
    End Function
   
    ''' <summary>
    ''' Returns the Name of the branch whose Nr equals nWhatID, or an empty string. This lookup goes
    ''' through "Branches_PrimaryKey" with 1 as the first argument, unlike the code lookups, which
    ''' use 0.
    ''' </summary>
    Public Function ReturnBranch(ByVal nWhatID As Short) As String
        Dim sBranchName As String = String.Empty
        Try
            Dim dv As DataView = Nothing
            ' The Short ID is converted with CStr and passed without a prefix; for example, ID 3
            ' is sent as "3".
            If FindADORecord(1, 1, dv, "Branches_PrimaryKey", "Nr", CStr(nWhatID), "", False) = True Then
                sBranchName = Format(dv(0).Item("Name").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try
        Return sBranchName
    End Function

    ''' <summary>
    ''' Returns the Description of the delivery condition record matching sWhatCode. Unlike
    ''' ReturnABCCode, it has no empty-code guard, so an empty code still goes to FindADORecord as
    ''' "::".
    ''' </summary>
    Public Function ReturnDeliveryCondition(ByVal sWhatCode As String) As String
        Dim sDeliveryCond As String = String.Empty
        Try
            Dim dv As DataView = Nothing
            If FindADORecord(0, 1, dv, "DeliveryCondition", "Code", "::" & sWhatCode, "", False) = True Then
                sDeliveryCond = Format(dv(0).Item("Description").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try
        Return sDeliveryCond
    End Function

	''' <summary>
	''' Returns a condition's description from one of the "Description 1" to "Description 3"
	''' columns, chosen by lCondLanguage. An empty code or no match gives an empty string.
	''' </summary>
	Public Function ReturnCondition(ByVal sWhatCond As String) As String
		Dim lCondLanguage As Short
		Dim sCondDesc As String = String.Empty
        Try
            If sWhatCond <> "" Then
                ' The language is set to 1 just before the range check. With that value the check
                ' does nothing, and the "Description 1" branch below is the one taken.
                lCondLanguage = 1

                If lCondLanguage < 1 Or lCondLanguage > 3 Then
                    lCondLanguage = 1
                End If

                Dim dv As DataView = Nothing

                If FindADORecord(0, 1, dv, "Conditions", "Code", "::" & sWhatCond, "", False) = True Then
                    If lCondLanguage = 1 Then
                        sCondDesc = Format(dv(0).Item("Description 1").ToString, "{0}")
                    Else
                        ' For language 2 or 3 the column name is built from the number, for
                        ' example "Description 2". A blank value there falls back to "Description
                        ' 1".
                        sCondDesc = Format(dv(0).Item("Description " & lCondLanguage).ToString, "{0}")
                        If sCondDesc = "" Then sCondDesc = Format(dv(0).Item("Description 1").ToString, "{0}")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return sCondDesc
    End Function

    ''' <summary>
    ''' Returns the Name of the salesman whose Nr equals nWhatID, found through
    ''' "Salesmen_PrimaryKey" in the same way as ReturnBranch.
    ''' </summary>
    Public Function ReturnSalesman(ByVal nWhatID As Short) As String
        Dim sSalesmanName As String = String.Empty
        Try
            Dim dv As DataView = Nothing
            If FindADORecord(1, 1, dv, "Salesmen_PrimaryKey", "Nr", CStr(nWhatID), "", False) = True Then
                sSalesmanName = Format(dv(0).Item("Name").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try
        Return sSalesmanName
    End Function
	
	''' <summary>
	''' Joins the Acofirstn and Acolastn columns of the MLA002 record whose Aconum equals lNr into
	''' one name, separated by a space.
	''' </summary>
	Public Function ReturnContactPerson(ByVal lNr As Integer) As String
		Dim sContactPerson As String = String.Empty
        Try
            Dim dv As DataView = Nothing

            If FindADORecord(0, 1, dv, "MLA002", "Aconum", CStr(lNr), "", False) = True Then
                sContactPerson = Format(dv(0).Item("Acofirstn").ToString, "{0}") & " "
                ' LTrim removes the separator when the first name is empty, so the result then
                ' starts directly with the last name.
                sContactPerson = LTrim(sContactPerson) & Format(dv(0).Item("Acolastn").ToString, "{0}")
            End If
        Catch ex As Exception
        End Try

        Return sContactPerson
    End Function
	
End Class
