' Turns an object record's column name into the caption shown for it, using a company- and
' language-specific label where one exists. A Select Case gives each known column a default
' English caption, a gate value and a label key. When the gate value is non-empty, GetLabel5 looks
' up the key for the company on "frmObjectDetails". If that lookup is empty, an INI read keyed by
' the original column name is tried, and any non-empty result replaces the default. Columns whose
' gate value is empty take their caption from nested g_Messages.ShowMessage calls, with an English
' fallback. Exceptions are swallowed, and the caption built so far is returned.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class OrderDataFunctionsDB
	
	''' <summary>
	''' Returns a caption for sOrigName. Unknown names and "Nr" return String.Empty, because no case
	''' assigns sFieldname and both lookups are skipped. g_lCompanyNr is passed straight to
	''' GetLabel5, and g_sFrmLangFile only names the INI file for the second lookup.
	''' </summary>
	Public Function GetMLOBJ01FieldNameA(ByVal sOrigName As String, ByVal g_lCompanyNr As Integer, ByVal g_sFrmLangFile As String) As String
		
		Dim sFieldname As String
		Dim sControlname As String
		
		' sName holds the key for the INI lookup, and sNameFixedPart holds whichever lookup result
		' ends up replacing the default caption.
		Dim sName As String
		Dim sNameFixedPart As String
		Dim sLabel As String
		Dim sLabelFixedPart As String
		
		' Every variable starts empty so the comparisons against "" after the Select Case behave
		' the same for names that match no case.
		sFieldname = String.Empty
		sControlname = String.Empty
		sName = String.Empty
		sNameFixedPart = String.Empty
		sLabel = String.Empty
		sLabelFixedPart = String.Empty
		
		' Any exception in the lookups or conversions is caught below, and the caption assigned
		' before the failure is returned.
		Try
			
			' The match is an exact, case-sensitive string compare, so "objtext1" falls through
			' every case and yields String.Empty.
			Select Case sOrigName
				
				' "Nr" deliberately matches but assigns nothing, so it returns String.Empty
				' without reaching either lookup.
				Case "Nr"
					
				' Each case sets the default caption, a non-empty control name that only acts as a
				' gate for the label lookup, and the label key passed to GetLabel5. The key is
				' what selects the translated text.
				Case "Objname"
					sFieldname = "Name"
					sControlname = "lbl1"
					sLabelFixedPart = "lbl1"
					
				Case "Objdescription"
					sFieldname = "Description"
					sControlname = "lbl2"
					sLabelFixedPart = "lbl2"
					
				' From here the label key no longer equals the control name. For "Objtext1" the
				' key is lbl4, so the lookup is GetLabel5(company, "frmObjectDetails", "lbl4"),
				' and "Comment 01" is used if it and the INI read both come back empty.
				Case "Objtext1"
					sFieldname = "Comment 01"
					sControlname = "lbl3"
					sLabelFixedPart = "lbl4"
					
				Case "Objtext2"
					sFieldname = "Comment 02"
					sControlname = "lbl4"
					sLabelFixedPart = "lbl5"
					
				Case "Objtext3"
					sFieldname = "Comment 03"
					sControlname = "lbl5"
					sLabelFixedPart = "lbl6"
					
				Case "Objtext4"
					sFieldname = "Comment 04"
					sControlname = "lbl6"
					sLabelFixedPart = "lbl7"
					
				Case "Objtext5"
					sFieldname = "Comment 05"
					sControlname = "lbl7"
					sLabelFixedPart = "lbl8"
					
				Case "Objtext6"
					sFieldname = "Comment 06"
					sControlname = "lbl8"
					sLabelFixedPart = "lbl9"
					
				Case "Objtext7"
					sFieldname = "Comment 07"
					sControlname = "lbl9"
					sLabelFixedPart = "lbl10"
					
				Case "Objtext8"
					sFieldname = "Comment 08"
					sControlname = "lbl10"
					sLabelFixedPart = "lbl11"
					
				Case "Objtext9"
					sFieldname = "Comment 09"
					sControlname = "lbl11"
					sLabelFixedPart = "lbl12"
					
				Case "Objtext10"
					sFieldname = "Comment 10"
					sControlname = "lbl12"
					sLabelFixedPart = "lbl13"
					
				' The label keys jump here, so Objtext11 uses lbl24 rather than lbl14. The keys
				' follow no simple formula, so each new mapping must be copied exactly.
				Case "Objtext11"
					sFieldname = "Comment 11"
					sControlname = "lbl13"
					sLabelFixedPart = "lbl24"
					
				Case "Objtext12"
					sFieldname = "Comment 12"
					sControlname = "lbl14"
					sLabelFixedPart = "lbl25"
					
				Case "Objtext13"
					sFieldname = "Comment 13"
					sControlname = "lbl15"
					sLabelFixedPart = "lbl26"
					
				Case "Objtext14"
					sFieldname = "Comment 14"
					sControlname = "lbl16"
					sLabelFixedPart = "lbl27"
					
				Case "Objtext15"
					sFieldname = "Comment 15"
					sControlname = "lbl17"
					sLabelFixedPart = "lbl28"
					
				Case "Objtext16"
					sFieldname = "Comment 16"
					sControlname = "lbl18"
					sLabelFixedPart = "lbl29"
					
				Case "Objtext17"
					sFieldname = "Comment 17"
					sControlname = "lbl19"
					sLabelFixedPart = "lbl30"
					
				Case "Objtext18"
					sFieldname = "Comment 18"
					sControlname = "lbl20"
					sLabelFixedPart = "lbl31"
					
				Case "Objtext19"
					sFieldname = "Comment 19"
					sControlname = "lbl21"
					sLabelFixedPart = "lbl32"
					
				Case "Objtext20"
					sFieldname = "Comment 20"
					sControlname = "lbl22"
					sLabelFixedPart = "lbl33"
					
				Case "Objtext21"
					sFieldname = "Comment 21"
					sControlname = "lbl43"
					sLabelFixedPart = "lbl34"
					
				Case "Objtext22"
					sFieldname = "Comment 22"
					sControlname = "lbl44"
					sLabelFixedPart = "lbl35"
					
				Case "Objtext23"
					sFieldname = "Comment 23"
					sControlname = "lbl45"
					sLabelFixedPart = "lbl36"
					
				Case "Objtext24"
					sFieldname = "Comment 24"
					sControlname = "lbl46"
					sLabelFixedPart = "lbl37"
					
				Case "Objtext25"
					sFieldname = "Comment 25"
					sControlname = "lbl47"
					sLabelFixedPart = "lbl38"
					
				Case "Objtext26"
					sFieldname = "Comment 26"
					sControlname = "lbl48"
					sLabelFixedPart = "lbl39"
					
				Case "Objtext27"
					sFieldname = "Comment 27"
					sControlname = "lbl49"
					sLabelFixedPart = "lbl40"
					
				Case "Objtext28"
					sFieldname = "Comment 28"
					sControlname = "lbl50"
					sLabelFixedPart = "lbl41"
					
				Case "Objtext29"
					sFieldname = "Comment 29"
					sControlname = "lbl51"
					sLabelFixedPart = "lbl42"
					
				Case "Objtext30"
					sFieldname = "Comment 30"
					sControlname = "lbl52"
					sLabelFixedPart = "lbl43"
					
				Case "Objtext31"
					sFieldname = "Comment 31"
					sControlname = "lbl53"
					sLabelFixedPart = "lbl44"
					
				Case "Objtext32"
					sFieldname = "Comment 32"
					sControlname = "lbl54"
					sLabelFixedPart = "lbl45"
					
				Case "Objtext33"
					sFieldname = "Comment 33"
					sControlname = "lbl55"
					sLabelFixedPart = "lbl46"
					
				Case "Objtext34"
					sFieldname = "Comment 34"
					sControlname = "lbl56"
					sLabelFixedPart = "lbl47"
					
				Case "Objtext35"
					sFieldname = "Comment 35"
					sControlname = "lbl57"
					sLabelFixedPart = "lbl48"
					
				Case "Objtext36"
					sFieldname = "Comment 36"
					sControlname = "lbl58"
					sLabelFixedPart = "lbl49"
					
				Case "Objtext37"
					sFieldname = "Comment 37"
					sControlname = "lbl59"
					sLabelFixedPart = "lbl50"
					
				Case "Objtext38"
					sFieldname = "Comment 38"
					sControlname = "lbl60"
					sLabelFixedPart = "lbl51"
					
				Case "Objtext39"
					sFieldname = "Comment 39"
					sControlname = "lbl61"
					sLabelFixedPart = "lbl52"
					
				Case "Objtext40"
					sFieldname = "Comment 40"
					sControlname = "lbl62"
					sLabelFixedPart = "lbl53"
					
				' Objtext41 to Objtext50 reuse control names already used by Objtext31 to
				' Objtext40. This has no effect because only the emptiness of sControlname is
				' tested. Their label keys, lbl106 to lbl115, are distinct.
				Case "Objtext41"
					sFieldname = "Comment 41"
					sControlname = "lbl53"
					sLabelFixedPart = "lbl106"
					
				Case "Objtext42"
					sFieldname = "Comment 42"
					sControlname = "lbl54"
					sLabelFixedPart = "lbl107"
					
				Case "Objtext43"
					sFieldname = "Comment 43"
					sControlname = "lbl55"
					sLabelFixedPart = "lbl108"
					
				Case "Objtext44"
					sFieldname = "Comment 44"
					sControlname = "lbl56"
					sLabelFixedPart = "lbl109"
					
				Case "Objtext45"
					sFieldname = "Comment 45"
					sControlname = "lbl57"
					sLabelFixedPart = "lbl110"
					
				Case "Objtext46"
					sFieldname = "Comment 46"
					sControlname = "lbl58"
					sLabelFixedPart = "lbl111"
					
				Case "Objtext47"
					sFieldname = "Comment 47"
					sControlname = "lbl59"
					sLabelFixedPart = "lbl112"
					
				Case "Objtext48"
					sFieldname = "Comment 48"
					sControlname = "lbl60"
					sLabelFixedPart = "lbl113"
					
				Case "Objtext49"
					sFieldname = "Comment 49"
					sControlname = "lbl61"
					sLabelFixedPart = "lbl114"
					
				Case "Objtext50"
					sFieldname = "Comment 50"
					sControlname = "lbl62"
					sLabelFixedPart = "lbl115"
					
					
				' Number fields are mapped to "Nr 01" through "Nr 20". Their label keys run lbl19
				' to lbl23, then jump to lbl69 to lbl83 for Objnumfield6 onward.
				Case "Objnumfield1"
					sFieldname = "Nr 01"
					sControlname = "lbl33"
					sLabelFixedPart = "lbl19"
					
				Case "Objnumfield2"
					sFieldname = "Nr 02"
					sControlname = "lbl34"
					sLabelFixedPart = "lbl20"
					
				Case "Objnumfield3"
					sFieldname = "Nr 03"
					sControlname = "lbl35"
					sLabelFixedPart = "lbl21"
					
				Case "Objnumfield4"
					sFieldname = "Nr 04"
					sControlname = "lbl36"
					sLabelFixedPart = "lbl22"
					
				Case "Objnumfield5"
					sFieldname = "Nr 05"
					sControlname = "lbl37"
					sLabelFixedPart = "lbl23"
					
				Case "Objnumfield6"
					sFieldname = "Nr 06"
					sControlname = "lbl38"
					sLabelFixedPart = "lbl69"
					
				Case "Objnumfield7"
					sFieldname = "Nr 07"
					sControlname = "lbl39"
					sLabelFixedPart = "lbl70"
					
				Case "Objnumfield8"
					sFieldname = "Nr 08"
					sControlname = "lbl40"
					sLabelFixedPart = "lbl71"
					
				Case "Objnumfield9"
					sFieldname = "Nr 09"
					sControlname = "lbl41"
					sLabelFixedPart = "lbl72"
					
				Case "Objnumfield10"
					sFieldname = "Nr 10"
					sControlname = "lbl42"
					sLabelFixedPart = "lbl73"
					
				Case "Objnumfield11"
					sFieldname = "Nr 11"
					sControlname = "lbl73"
					sLabelFixedPart = "lbl74"
					
				Case "Objnumfield12"
					sFieldname = "Nr 12"
					sControlname = "lbl74"
					sLabelFixedPart = "lbl75"
					
				Case "Objnumfield13"
					sFieldname = "Nr 13"
					sControlname = "lbl75"
					sLabelFixedPart = "lbl76"
					
				Case "Objnumfield14"
					sFieldname = "Nr 14"
					sControlname = "lbl76"
					sLabelFixedPart = "lbl77"
					
				Case "Objnumfield15"
					sFieldname = "Nr 15"
					sControlname = "lbl77"
					sLabelFixedPart = "lbl78"
					
				Case "Objnumfield16"
					sFieldname = "Nr 16"
					sControlname = "lbl78"
					sLabelFixedPart = "lbl79"
					
				Case "Objnumfield17"
					sFieldname = "Nr 17"
					sControlname = "lbl79"
					sLabelFixedPart = "lbl80"
					
				Case "Objnumfield18"
					sFieldname = "Nr 18"
					sControlname = "lbl80"
					sLabelFixedPart = "lbl81"
					
				Case "Objnumfield19"
					sFieldname = "Nr 19"
					sControlname = "lbl81"
					sLabelFixedPart = "lbl82"
					
				Case "Objnumfield20"
					sFieldname = "Nr 20"
					sControlname = "lbl82"
					sLabelFixedPart = "lbl83"
					
					
				' Check fields use a zero-based control name (chk0 for Objcheck1) but a one-based
				' upper-case key (CHK1). So the lookup for Objcheck1 is GetLabel5(company,
				' "frmObjectDetails", "CHK1").
				Case "Objcheck1"
					sFieldname = "Check 1"
					sControlname = "chk0"
					sLabelFixedPart = "CHK1"
					
				Case "Objcheck2"
					sFieldname = "Check 2"
					sControlname = "chk1"
					sLabelFixedPart = "CHK2"
					
				Case "Objcheck3"
					sFieldname = "Check 3"
					sControlname = "chk2"
					sLabelFixedPart = "CHK3"
					
				Case "Objcheck4"
					sFieldname = "Check 4"
					sControlname = "chk3"
					sLabelFixedPart = "CHK4"
					
				Case "Objcheck5"
					sFieldname = "Check 5"
					sControlname = "chk4"
					sLabelFixedPart = "CHK5"
					
				Case "Objcheck6"
					sFieldname = "Check 6"
					sControlname = "chk5"
					sLabelFixedPart = "CHK6"
					
				Case "Objcheck7"
					sFieldname = "Check 7"
					sControlname = "chk6"
					sLabelFixedPart = "CHK7"
					
				Case "Objcheck8"
					sFieldname = "Check 8"
					sControlname = "chk7"
					sLabelFixedPart = "CHK8"
					
				Case "Objcheck9"
					sFieldname = "Check 9"
					sControlname = "chk8"
					sLabelFixedPart = "CHK9"
					
				Case "Objcheck10"
					sFieldname = "Check 10"
					sControlname = "chk9"
					sLabelFixedPart = "CHK10"
					
				Case "Objcheck11"
					sFieldname = "Check 11"
					sControlname = "chk10"
					sLabelFixedPart = "CHK11"
					
				Case "Objcheck12"
					sFieldname = "Check 12"
					sControlname = "chk11"
					sLabelFixedPart = "CHK12"
					
				Case "Objcheck13"
					sFieldname = "Check 13"
					sControlname = "chk12"
					sLabelFixedPart = "CHK13"
					
				Case "Objcheck14"
					sFieldname = "Check 14"
					sControlname = "chk13"
					sLabelFixedPart = "CHK14"
					
				Case "Objcheck15"
					sFieldname = "Check 15"
					sControlname = "chk14"
					sLabelFixedPart = "CHK15"
					
				Case "Objcheck16"
					sFieldname = "Check 16"
					sControlname = "chk15"
					sLabelFixedPart = "CHK16"
					
				Case "Objcheck17"
					sFieldname = "Check 17"
					sControlname = "chk16"
					sLabelFixedPart = "CHK17"
					
				Case "Objcheck18"
					sFieldname = "Check 18"
					sControlname = "chk17"
					sLabelFixedPart = "CHK18"
					
				Case "Objcheck19"
					sFieldname = "Check 19"
					sControlname = "chk18"
					sLabelFixedPart = "CHK19"
					
				Case "Objcheck20"
					sFieldname = "Check 20"
					sControlname = "chk19"
					sLabelFixedPart = "CHK20"
					
				' Date fields run lbl14 to lbl18 for Objdate1 to Objdate5, then lbl54 to lbl68 for
				' Objdate6 to Objdate20.
				Case "Objdate1"
					sFieldname = "Date 01"
					sControlname = "lbl23"
					sLabelFixedPart = "lbl14"
					
				Case "Objdate2"
					sFieldname = "Date 02"
					sControlname = "lbl24"
					sLabelFixedPart = "lbl15"
					
				Case "Objdate3"
					sFieldname = "Date 03"
					sControlname = "lbl25"
					sLabelFixedPart = "lbl16"
					
				Case "Objdate4"
					sFieldname = "Date 04"
					sControlname = "lbl26"
					sLabelFixedPart = "lbl17"
					
				Case "Objdate5"
					sFieldname = "Date 05"
					sControlname = "lbl27"
					sLabelFixedPart = "lbl18"
					
				Case "Objdate6"
					sFieldname = "Date 06"
					sControlname = "lbl28"
					sLabelFixedPart = "lbl54"
					
				Case "Objdate7"
					sFieldname = "Date 07"
					sControlname = "lbl29"
					sLabelFixedPart = "lbl55"
					
				Case "Objdate8"
					sFieldname = "Date 08"
					sControlname = "lbl30"
					sLabelFixedPart = "lbl56"
					
				Case "Objdate9"
					sFieldname = "Date 09"
					sControlname = "lbl31"
					sLabelFixedPart = "lbl57"
					
				Case "Objdate10"
					sFieldname = "Date 10"
					sControlname = "lbl32"
					sLabelFixedPart = "lbl58"
					
				Case "Objdate11"
					sFieldname = "Date 11"
					sControlname = "lbl63"
					sLabelFixedPart = "lbl59"
					
				Case "Objdate12"
					sFieldname = "Date 12"
					sControlname = "lbl64"
					sLabelFixedPart = "lbl60"
					
				Case "Objdate13"
					sFieldname = "Date 13"
					sControlname = "lbl65"
					sLabelFixedPart = "lbl61"
					
				Case "Objdate14"
					sFieldname = "Date 14"
					sControlname = "lbl66"
					sLabelFixedPart = "lbl62"
					
				Case "Objdate15"
					sFieldname = "Date 15"
					sControlname = "lbl67"
					sLabelFixedPart = "lbl63"
					
				Case "Objdate16"
					sFieldname = "Date 16"
					sControlname = "lbl68"
					sLabelFixedPart = "lbl64"
					
				Case "Objdate17"
					sFieldname = "Date 17"
					sControlname = "lbl69"
					sLabelFixedPart = "lbl65"
					
				Case "Objdate18"
					sFieldname = "Date 18"
					sControlname = "lbl70"
					sLabelFixedPart = "lbl66"
					
				Case "Objdate19"
					sFieldname = "Date 19"
					sControlname = "lbl71"
					sLabelFixedPart = "lbl67"
					
				Case "Objdate20"
					sFieldname = "Date 20"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl68"
					
				' Objdate21 to Objdate25 share one control name, which is harmless here. Their
				' label keys are lbl101 to lbl105.
				Case "Objdate21"
					sFieldname = "Date 21"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl101"
					
				Case "Objdate22"
					sFieldname = "Date 22"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl102"
					
				Case "Objdate23"
					sFieldname = "Date 23"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl103"
					
				Case "Objdate24"
					sFieldname = "Date 24"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl104"
					
				Case "Objdate25"
					sFieldname = "Date 25"
					sControlname = "lbl72"
					sLabelFixedPart = "lbl105"
					
				' The remaining cases leave sControlname empty, so neither label lookup runs and
				' sNameFixedPart stays empty. The caption is therefore exactly what these lines
				' assign.
				Case "ObjSerialNo"
					' The inner ShowMessage result is converted with CInt and passed to the outer
					' call. If that text is not numeric, CInt throws, the Catch swallows it, and
					' the method returns String.Empty instead of the English fallback.
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1402)))
					' An empty message result falls back to the fixed English caption below.
					If sFieldname = "" Then
						sFieldname = "Serial No"
					End If
					sControlname = ""
					
				Case "Objmemo"
					' sControlname is set before the message lookup here. If the lookup throws,
					' the returned caption is still String.Empty, as in the "ObjSerialNo" case.
					sControlname = ""
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1403)))
					If sFieldname = "" Then
						sFieldname = "Memo"
					End If
					
				Case "DefaultAdrnum"
					sControlname = ""
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1404)))
					If sFieldname = "" Then
						sFieldname = "Default Address Nr"
					End If
					
				Case "DefaultCusnum"
					sControlname = ""
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1405)))
					If sFieldname = "" Then
						sFieldname = "Default Customer Nr"
					End If
					
				Case "DefaultCorrnum"
					sControlname = ""
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1406)))
					If sFieldname = "" Then
						sFieldname = "Default Corr Nr"
					End If
					
				Case "Prename"
					sControlname = ""
					sFieldname = g_Messages.ShowMessage(CInt(g_Messages.ShowMessage(1407)))
					If sFieldname = "" Then
						sFieldname = "Prename"
					End If
					
			End Select
			
			' The label lookups run only for cases that set a control name. "Nr", unmatched names
			' and the message-based cases skip them.
			If sControlname <> "" Then
				' The third argument is the label key, not the control name. Passing sControlname
				' instead would fetch a different label for most cases, for example lbl3 instead
				' of lbl4 for "Objtext1".
				sNameFixedPart = GetLabel5(g_lCompanyNr, "frmObjectDetails", sLabelFixedPart)
				' A zero-length result counts as "not found" and triggers the INI fallback. If
				' GetLabel5 returned Nothing, the ToString call would raise, and the Catch would
				' leave the default caption in place.
				If sNameFixedPart.ToString.Length <= 0 Then
					sName = sOrigName
					' The INI fallback reads section "frmObjectDetailsA" with the original column
					' name as the key, for example "Objtext1", from the file named by
					' g_sFrmLangFile.
					sNameFixedPart = c_INI.ReadProfileString("frmObjectDetailsA", (sName), g_sFrmLangFile)
				End If
			End If
			
			' Only a non-empty lookup overrides the default. When both lookups return "",
			' "Objnumfield3" still yields "Nr 03".
			If sNameFixedPart <> "" Then
				sFieldname = sNameFixedPart
			End If
			
		Catch ex As Exception
			
		End Try
		
		' The result is the looked-up label, the default or message-based caption, or String.Empty
		' for "Nr", unmatched names and most failures.
		Return sFieldname
		
	End Function
End Class
