' Turns an address-detail field name into the caption shown for it, trying three sources in turn.
' The first is a fixed English default. The second is a language-library label from GetLabel5,
' read under "Address Details" with a short key. The third, used only when the library gives
' nothing, is an INI entry in section frmAdrsDetails, keyed by the caption control name. The
' lookups rely on the shared fields c_INI, g_DataFunctionsDB, g_lCompanyNr and g_sFrmLngFile,
' which this file reads but never assigns. Names with no mapping give an empty string, and any
' exception is discarded, so the caller gets whatever label was set before the failure.
Option Strict Off
Option Explicit On

Partial Public Class CRMDataFunctionsDB
    ''' <summary>
    ''' Gives the INI fallback for captions; only ReadProfileString is called on it in this file.
    ''' </summary>
    Dim c_INI As fenmeTia.INIManager 'class for handling of the INI-Files
    Dim c_Mess As calsaVel.Messages 'class for the message texts
    ''' <summary>
    ''' First-choice caption source: GetLabel5 is asked for the company number, the section "Address
    ''' Details" and the short key.
    ''' </summary>
    Dim g_DataFunctionsDB As quanoNex.DataFunctionsDB 'class holding the label lookup GetLabel5
    ''' <summary>
    ''' Passed as the first argument to GetLabel5, so library captions are looked up per company
    ''' number.
    ''' </summary>
    Dim g_lCompanyNr As Short
    ''' <summary>
    ''' Name of the INI file that ReadProfileString reads when the language library has no caption.
    ''' </summary>
    Dim g_sFrmLngFile As String

    '--------------------------------------------------------------------
    ' get captions to be used for Address-details
    '--------------------------------------------------------------------
    Public Function GetMLA001Fields(ByVal sOrigName As String) As String

        'variables to group the field data belonging together
        Dim sFieldLabel As String = String.Empty    'field name
        ' Also acts as the "field recognised" flag: it stays empty when no Case matches, which
        ' makes the method return an empty string. For recognised fields it is the INI key.
        Dim sCaptionControl As String    'name of the field/caption control in the screen
        Dim sCaptionValue As String = String.Empty  'value for this caption

        'initiate the name of the caption-field
        sCaptionControl = String.Empty

        ' Mostly "L" plus the number in the Label control name, or "CHK" plus the number for check
        ' boxes. Keep the two in step when adding a field, since the library uses one and the INI
        ' the other.
        Dim sKey As String = String.Empty   'key for this caption (additionally defined to standardize the text)

        ' Any exception is caught and ignored, so a failed lookup never reaches the caller; the
        ' default label set in the Select is returned.
        Try
            ' With no Option Compare, matching is exact and case-sensitive: "AdrFax" matches but
            ' "Adrfax" falls through to the empty result. Each Case sets default text, control
            ' name and key together.
            Select Case sOrigName

                Case "Adrnum"
                    sFieldLabel = "Address Nr."
                    sCaptionControl = "Label1"
                    sKey = "L0"
                Case "Adrtitle"
                    sFieldLabel = "Title"
                    sCaptionControl = "Label2"
                    sKey = "L2"
                Case "Adrshon"
                    sFieldLabel = "Short Name"
                    sCaptionControl = "Label3"
                    sKey = "L3"
                Case "Adraddr1"
                    sFieldLabel = "Address 1"
                    sCaptionControl = "Label5"
                    sKey = "L5"
                Case "Adraddr2"
                    sFieldLabel = "Address 2"
                    sCaptionControl = "Label6"
                    sKey = "L6"
                Case "Adraddr3"
                    sFieldLabel = "Address 3"
                    sCaptionControl = "Label7"
                    sKey = "L7"
                Case "Adraddr4"
                    sFieldLabel = "Address 4"
                    sCaptionControl = "Label8"
                    sKey = "L8"
                ' Adrcount and Adrarea both use Label11/L11, so the library or INI give them the
                ' same caption; only their built-in defaults ("Country" vs "Area") differ.
                Case "Adrcount"
                    sFieldLabel = "Country"
                    sCaptionControl = "Label11"
                    sKey = "L11"
                Case "Adrphone"
                    sFieldLabel = "Telephone"
                    sCaptionControl = "Label13"
                    sKey = "L13"
                Case "AdrFax"
                    sFieldLabel = "Fax"
                    sCaptionControl = "Label14"
                    sKey = "L14"
                Case "Adrtelex"
                    sFieldLabel = "Telex"
                    sCaptionControl = "Label15"
                    sKey = "L15"
                Case "Adrcellu"
                    sFieldLabel = "Cellular"
                    sCaptionControl = "Label16"
                    sKey = "L16"
                Case "Adrpager"
                    sFieldLabel = "Pager"
                    sCaptionControl = "Label17"
                    sKey = "L17"
                Case "Adrlang"
                    sFieldLabel = "Language"
                    sCaptionControl = "Label12"
                    sKey = "L12"
                Case "Adrcomm1"
                    sFieldLabel = "Comment 1"
                    sCaptionControl = "Label20"
                    sKey = "L20"
                Case "Adrcomm2"
                    sFieldLabel = "Comment 2"
                    sCaptionControl = "Label21"
                    sKey = "L21"
                Case "Adrcomm3"
                    sFieldLabel = "Comment 3"
                    sCaptionControl = "Label22"
                    sKey = "L22"
                Case "Adrcomm4"
                    sFieldLabel = "Comment 4"
                    sCaptionControl = "Label23"
                    sKey = "L23"
                Case "Adrcomm5"
                    sFieldLabel = "Comment 5"
                    sCaptionControl = "Label24"
                    sKey = "L24"
                Case "Adrcomm6"
                    sFieldLabel = "Comment 6"
                    sCaptionControl = "Label25"
                    sKey = "L25"
                Case "Adrcomm7"
                    sFieldLabel = "Comment 7"
                    sCaptionControl = "Label26"
                    sKey = "L26"
                Case "Adrcomm8"
                    sFieldLabel = "Comment 8"
                    sCaptionControl = "Label27"
                    sKey = "L27"
                Case "Adrcomm9"
                    sFieldLabel = "Comment 9"
                    sCaptionControl = "Label28"
                    sKey = "L28"
                Case "Adrcomm10"
                    sFieldLabel = "Comment 10"
                    sCaptionControl = "Label29"
                    sKey = "L29"
                ' Shares its control and key with Adrcount above, so a caption defined for L11 or
                ' Label11 relabels both fields.
                Case "Adrarea"
                    sFieldLabel = "Area"
                    sCaptionControl = "Label11"
                    sKey = "L11"
                Case "Adrlettg"
                    sFieldLabel = "Salutation"
                    sCaptionControl = "Label32"
                    sKey = "L32"
                Case "Adrdate1"
                    sFieldLabel = "Date 1"
                    sCaptionControl = "Label33"
                    sKey = "L33"
                Case "Adrdate2"
                    sFieldLabel = "Date 2"
                    sCaptionControl = "Label34"
                    sKey = "L34"
                Case "Adrdate3"
                    sFieldLabel = "Date 3"
                    sCaptionControl = "Label35"
                    sKey = "L35"
                Case "Adrdate4"
                    sFieldLabel = "Date 4"
                    sCaptionControl = "Label36"
                    sKey = "L36"
                Case "Adrdate5"
                    sFieldLabel = "Date 5"
                    sCaptionControl = "Label37"
                    sKey = "L37"
                ' From Date 6 on, control numbers run downward inside groups (53–51, 58–54,
                ' 61–59), so the key cannot be computed from the date index. For example, Adrdate9
                ' maps to Label58/L58.
                Case "Adrdate6"
                    sFieldLabel = "Date 6"
                    sCaptionControl = "Label53"
                    sKey = "L53"
                Case "Adrdate7"
                    sFieldLabel = "Date 7"
                    sCaptionControl = "Label52"
                    sKey = "L52"
                Case "Adrdate8"
                    sFieldLabel = "Date 8"
                    sCaptionControl = "Label51"
                    sKey = "L51"
                Case "Adrdate9"
                    sFieldLabel = "Date 9"
                    sCaptionControl = "Label58"
                    sKey = "L58"
                Case "Adrdate10"
                    sFieldLabel = "Date 10"
                    sCaptionControl = "Label57"
                    sKey = "L57"
                Case "Adrdate11"
                    sFieldLabel = "Date 11"
                    sCaptionControl = "Label56"
                    sKey = "L56"
                Case "Adrdate12"
                    sFieldLabel = "Date 12"
                    sCaptionControl = "Label55"
                    sKey = "L55"
                Case "Adrdate13"
                    sFieldLabel = "Date 13"
                    sCaptionControl = "Label54"
                    sKey = "L54"
                Case "Adrdate14"
                    sFieldLabel = "Date 14"
                    sCaptionControl = "Label61"
                    sKey = "L61"
                Case "Adrdate15"
                    sFieldLabel = "Date 15"
                    sCaptionControl = "Label60"
                    sKey = "L60"
                Case "Adrdate16"
                    sFieldLabel = "Date 16"
                    sCaptionControl = "Label59"
                    sKey = "L59"
                Case "Adrnumfield1"
                    sFieldLabel = "Nr 1"
                    sCaptionControl = "Label38"
                    sKey = "L38"
                Case "Adrnumfield2"
                    sFieldLabel = "Nr 2"
                    sCaptionControl = "Label39"
                    sKey = "L39"
                Case "Adrnumfield3"
                    sFieldLabel = "Nr 3"
                    sCaptionControl = "Label40"
                    sKey = "L40"
                Case "Adrnumfield4"
                    sFieldLabel = "Nr 4"
                    sCaptionControl = "Label41"
                    sKey = "L41"
                Case "Adrnumfield5"
                    sFieldLabel = "Nr 5"
                    sCaptionControl = "Label42"
                    sKey = "L42"
                ' Numeric fields 6–8 also count down (Label50, 49, 48), unlike fields 1–5, which
                ' count up from Label38.
                Case "Adrnumfield6"
                    sFieldLabel = "Nr 6"
                    sCaptionControl = "Label50"
                    sKey = "L50"
                Case "Adrnumfield7"
                    sFieldLabel = "Nr 7"
                    sCaptionControl = "Label49"
                    sKey = "L49"
                Case "Adrnumfield8"
                    sFieldLabel = "Nr 8"
                    sCaptionControl = "Label48"
                    sKey = "L48"
                Case "Adrcheck1"
                    sFieldLabel = "Check 1"
                    sCaptionControl = "chk0"
                    sKey = "CHK0"
                Case "Adrcheck2"
                    sFieldLabel = "Check 2"
                    sCaptionControl = "chk1"
                    sKey = "CHK1"
                Case "Adrcheck3"
                    sFieldLabel = "Check 3"
                    sCaptionControl = "chk2"
                    sKey = "CHK2"
                Case "Adrcheck4"
                    sFieldLabel = "Check 4"
                    sCaptionControl = "chk3"
                    sKey = "CHK3"
                Case "Adrcheck5"
                    sFieldLabel = "Check 5"
                    sCaptionControl = "chk4"
                    sKey = "CHK4"
                ' Check boxes 6–10 map in reverse to chk9 down to chk5, with matching CHK keys.
                Case "Adrcheck6"
                    sFieldLabel = "Check 6"
                    sCaptionControl = "chk9"
                    sKey = "CHK9"
                Case "Adrcheck7"
                    sFieldLabel = "Check 7"
                    sCaptionControl = "chk8"
                    sKey = "CHK8"
                Case "Adrcheck8"
                    sFieldLabel = "Check 8"
                    sCaptionControl = "chk7"
                    sKey = "CHK7"
                Case "Adrcheck9"
                    sFieldLabel = "Check 9"
                    sCaptionControl = "chk6"
                    sKey = "CHK6"
                Case "Adrcheck10"
                    sFieldLabel = "Check 10"
                    sCaptionControl = "chk5"
                    sKey = "CHK5"
                Case "Adremail"
                    sFieldLabel = "Email"
                    sCaptionControl = "Label44"
                    sKey = "L44"
                Case "Adrwebsite"
                    sFieldLabel = "Website"
                    sCaptionControl = "Label45"
                    sKey = "L45"
                Case "Adrplace"
                    sFieldLabel = "Place"
                    sCaptionControl = "Label10"
                    sKey = "L10"
                Case "Adrzipc"
                    sFieldLabel = "Zip"
                    sCaptionControl = "Label9"
                    sKey = "L9"
                Case "Adrname"
                    sFieldLabel = "Name"
                    sCaptionControl = "Label4"
                    sKey = "L4"
                ' The default text for this field name is "Searchfield", not the field name
                ' itself.
                Case "Bonus"
                    sFieldLabel = "Searchfield"
                    sCaptionControl = "Label65"
                    sKey = "L65"
                Case "Financial"
                    sFieldLabel = "Financial"
                    sCaptionControl = "Label66"
                    sKey = "L66"
                Case "Qualification"
                    sFieldLabel = "Qualification"
                    sCaptionControl = "Label67"
                    sKey = "L67"
            End Select

            ' The lookups run only for recognised fields; an unknown name skips both sources and
            ' gets the empty string from the Else branch.
            If sCaptionControl <> "" Then
                'first look in the language lib
                sCaptionValue = g_DataFunctionsDB.GetLabel5(g_lCompanyNr, "Address Details", sKey)

                'ev found in Language-Files
                If sCaptionValue.ToString.Length > 0 Then
                    ' A non-empty library caption always wins, and the INI is not consulted. If
                    ' GetLabel5 returned Nothing, calling ToString on it throws, the Catch
                    ' swallows it, and the English default is returned.
                    sFieldLabel = sCaptionValue
                Else
                    'now consider ini-files for compatibility reasons
                    'look first into ini-file, section of current program
                    Dim sIniKey As String
                    ' When this branch runs, sCaptionValue is still the empty library result, so
                    ' only the INI value can change it here.
                    Dim sIniStr As String
                    ' The INI key is the control name, not sKey. For example, Adrzipc is looked up
                    ' as key "Label9" in section frmAdrsDetails.
                    sIniKey = sCaptionControl
                    ' Reads from the file in g_sFrmLngFile; a missing entry is expected to give
                    ' empty text, which leaves the default in place.
                    sIniStr = c_INI.ReadProfileString("frmAdrsDetails", sIniKey, g_sFrmLngFile)
                    ' An empty INI value is ignored, so blank entries cannot blank out a caption.
                    If sIniStr.ToString.Length > 0 Then
                        sCaptionValue = sIniStr
                    End If

                    'finally keep the default caption if nothing was defined in the ini-files
                    If sCaptionValue <> "" Then
                        ' Reached only with a non-empty INI value, which then replaces the
                        ' built-in default.
                        sFieldLabel = sCaptionValue
                    End If
                End If
            Else
                ' Unrecognised names yield an empty string rather than an error or the raw field
                ' name.
                sFieldLabel = ""
            End If
        Catch ex As Exception

        End Try

        ' Worked case for "Adrphone": control Label13, key L13. If GetLabel5 returns "Phone", the
        ' result is "Phone". If it returns empty and the INI has "Tel." under Label13, the result
        ' is "Tel.". If both are empty, the result is "Telephone".
        Return sFieldLabel

    End Function

End Class
