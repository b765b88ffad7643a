Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports melraNo.Declares
Imports fenmeTia.modCommon
Imports ixleNia.Common
Imports fenmeTia.modVIRTUAL
Imports quanoNex.StandardModule
Imports melraNo
Imports fenmeTia.INIManager
Imports drareRio.DatabaseAccess
Imports drareRio.OrderFunctions
Imports calsaVel.MessagesModule
Imports vallaTro.BusinessLogicModule
Imports fennoNex.DatabaseAccess

Partial Public Class OrderDataFunctionsDB


    ''' <summary>
    ''' Returns the on-screen label for an order field name. The match is case-insensitive because
    ''' both sides are upper-cased. Unknown names return "". Any exception is swallowed and whatever
    ''' label was set before it is returned, so a Nothing sOrigName yields "".
    ''' </summary>
    Public Function GetMLO002ObjectLink(ByVal sOrigName As String) As String

		'Load the language translation

		Dim sKey As String = String.Empty
		' Holds the label being built; the value it has when the Try block ends, normally or
		' through an exception, is what the function returns.
		Dim l_sObjectName As String

		' Key looked up in the language file, such as "lbl7"; it also acts as the found flag,
		' because only a matched Case sets it.
		Dim sTranslationCode As String
		' Section of the language file to search; the same translation code can mean different
		' labels in different sections.
		Dim sFormName As String
		' Assigned only inside the branches that read the language file, so it is never read
		' before it has a value.
		Dim sTranslationText As String

		' All three values start empty so that a name no Case matches leaves sTranslationCode
		' empty and is treated as unknown below.
		l_sObjectName = String.Empty
		sTranslationCode = String.Empty
		sFormName = String.Empty

		Try

			' Case labels are expressions that are upper-cased when the Select runs, and they are
			' tested in order until the first one that equals the input exactly; "orhnum" and
			' "ORHNUM" both match the Orhnum case.
			Select Case sOrigName.ToUpper
				' Each fixed-label case sets three things: an English default, its translation
				' code and the form section, all of which the language-file lookup after the
				' Select uses.
				Case "Orhacctn1".ToUpper
					l_sObjectName = "A/R Account"
					sTranslationCode = "lbl7"
					sFormName = "frmOrderHead"

				Case "Orhacctn2".ToUpper
					l_sObjectName = "Revenue Account"
					sTranslationCode = "lbl8"
					sFormName = "frmOrderHead"

				Case "Orhcommission".ToUpper
					l_sObjectName = "Commission"
					sTranslationCode = "lbl28"
					sFormName = "frmOrderHead"

				Case "Orhcond".ToUpper
					l_sObjectName = "Condition"
					sTranslationCode = "lbl10"
					sFormName = "frmOrderHead"

				Case "Orhcontact".ToUpper
					l_sObjectName = "Contact Person"
					sTranslationCode = "lbl6"
					sFormName = "frmOrderHead"

				Case "Orhdateor".ToUpper
					l_sObjectName = "Order Date"
					sTranslationCode = "lbl2"
					sFormName = "frmOrderHead"

				Case "Orhdeldate".ToUpper
					l_sObjectName = "Delivery Date"
					sTranslationCode = "lbl3"
					sFormName = "frmOrderHead"

				Case "Orhship".ToUpper
					l_sObjectName = "Shipping Code"
					sTranslationCode = "lbl21"
					sFormName = "frmOrderHead"

				Case "Orhnum".ToUpper
					l_sObjectName = "Order Number"
					sTranslationCode = "lbl0"
					sFormName = "frmOrderHead"

				Case "Orhorby".ToUpper
					l_sObjectName = "Order By"
					sTranslationCode = "lbl4"
					sFormName = "frmOrderHead"

				Case "Orhorby2".ToUpper
					l_sObjectName = "Order By 2"
					sTranslationCode = "lbl27"
					sFormName = "frmOrderHead"

				Case "Orhsales".ToUpper
					l_sObjectName = "Salesman"
					sTranslationCode = "lbl9"
					sFormName = "frmOrderHead"

				' The English default here is the field name unchanged.
				Case "Wickart".ToUpper
					l_sObjectName = "Wickart"
					sTranslationCode = "lbl26"
					sFormName = "frmOrderHead"

				Case "OrderType".ToUpper
					l_sObjectName = "Order Type"
					sTranslationCode = "lbl33"
					sFormName = "frmOrderHead"

				Case "DeliveryCondition".ToUpper
					l_sObjectName = "Delivery Condition"
					sTranslationCode = "lbl34"
					sFormName = "frmOrderHead"
				Case "Objekt".ToUpper
					l_sObjectName = "Object"
					sTranslationCode = "lbl37"
					sFormName = "frmOrderHead"
				Case "Orhabc".ToUpper
					l_sObjectName = "ABC Code"
					sTranslationCode = "lbl38"
					sFormName = "frmOrderHead"
				Case "Orhbranch".ToUpper
					l_sObjectName = "Branch"
					sTranslationCode = "lbl39"
					sFormName = "frmOrderHead"

				Case "Orhpurchasenum".ToUpper
					l_sObjectName = "Purchase Nr"
					sTranslationCode = "lbl24"
					sFormName = "frmOrderHead"

				' Comment fields read a configurable label via sKey instead of a fixed English
				' text. Numbering is offset by one: ORHZUSATZn uses L(n-1) and lbl20(n-1), so
				' ORHZUSATZ10 uses L9 and lbl209.
				Case "ORHZUSATZ1".ToUpper
					sKey = "L0"
					' The configured label is requested for the current company, so comment labels
					' are looked up separately for each company number.
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl200"


				' Matching compares whole strings, so listing ORHZUSATZ10 before ORHZUSATZ2 is
				' harmless, and "ORHZUSATZ1" never matches this case.
				Case "ORHZUSATZ10".ToUpper
					sKey = "L9"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl209"


				Case "ORHZUSATZ2".ToUpper
					sKey = "L1"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl201"


				Case "ORHZUSATZ3".ToUpper
					sKey = "L2"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl202"


				Case "ORHZUSATZ4".ToUpper
					sKey = "L3"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl203"


				Case "ORHZUSATZ5".ToUpper
					sKey = "L4"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl204"

				Case "ORHZUSATZ6".ToUpper
					sKey = "L5"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl205"


				Case "ORHZUSATZ7".ToUpper
					sKey = "L6"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl206"


				Case "ORHZUSATZ8".ToUpper
					sKey = "L7"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl207"

				Case "ORHZUSATZ9".ToUpper
					sKey = "L8"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl208"

				' Check fields follow the same offset: ORHZUSATZCHECKn uses CHK(n-1) and
				' chkC(n-1).
				Case "ORHZUSATZCHECK1".ToUpper
					' Check fields use chkC codes rather than lbl codes, so their translations sit
					' under different keys in the same frmOrderHead section.
					sKey = "CHK0"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "chkC0"

				Case "ORHZUSATZCHECK2".ToUpper
					sKey = "CHK1"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "chkC1"

				Case "ORHZUSATZCHECK3".ToUpper
					sKey = "CHK2"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "chkC2"

				Case "ORHZUSATZCHECK4".ToUpper
					sKey = "CHK3"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "chkC3"

				Case "ORHZUSATZCHECK5".ToUpper
					sKey = "CHK4"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "chkC4"

				' Date fields continue the L numbering after the ten text fields. ORHZUSATZDATEn
				' uses L(n+9) and lbl21(n-1), so DATE1 uses L10 and lbl210.
				Case "ORHZUSATZDATE1".ToUpper
					sKey = "L10"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl210"

				Case "ORHZUSATZDATE10".ToUpper
					' DATE10 ends the range: 10 + 9 gives L19, and its translation code is lbl219.
					sKey = "L19"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl219"

				Case "ORHZUSATZDATE2".ToUpper
					sKey = "L11"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl211"

				Case "ORHZUSATZDATE3".ToUpper
					sKey = "L12"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl212"

				Case "ORHZUSATZDATE4".ToUpper
					sKey = "L13"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl213"

				Case "ORHZUSATZDATE5".ToUpper
					sKey = "L14"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl214"

				Case "ORHZUSATZDATE6".ToUpper
					sKey = "L15"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl215"

				Case "ORHZUSATZDATE7".ToUpper
					sKey = "L16"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl216"

				Case "ORHZUSATZDATE8".ToUpper
					sKey = "L17"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl217"

				Case "ORHZUSATZDATE9".ToUpper
					sKey = "L18"
					l_sObjectName = GetLabel5(g_lCompanyNr, "Order Comments", sKey)
					sFormName = "frmOrderHead"
					sTranslationCode = "lbl218"

				' Translation codes are unique only within a form section; lbl0 here is a
				' different key from lbl0 under frmOrderHead.
				Case "Orhcontstart".ToUpper
					' These three contract fields are looked up in the frmSubscriptionContracts
					' section, and their codes lbl0 to lbl2 are read there.
					l_sObjectName = "Contract Start"
					sTranslationCode = "lbl0"
					sFormName = "frmSubscriptionContracts"
				Case "Orhcontend".ToUpper
					l_sObjectName = "Contract End"
					sTranslationCode = "lbl1"
					sFormName = "frmSubscriptionContracts"
				Case "Orhcontinterval".ToUpper
					l_sObjectName = "Interval"
					sTranslationCode = "lbl2"
					sFormName = "frmSubscriptionContracts"

			End Select

			' sTranslationCode stays empty only when no Case matched, which is what marks the name
			' as unknown.
			If sTranslationCode <> "" Then
				' A comment field with no configured label falls back to the translated text for
				' its control.
				If Trim(l_sObjectName) = "" And sKey <> "" Then
					' sKey is reused to hold the language-file key, since its configured-label key
					' is no longer needed. For example, ORHZUSATZ4 with a blank configured label
					' reads lbl203 from frmOrderHead.
					sKey = sTranslationCode
					' If this translation is also blank, the blank configured label is what gets
					' returned.
					sTranslationText = c_INI.ReadProfileString(sFormName, sKey, g_sFrmLngFile)
					' A blank or missing translation keeps the label already set, so the English
					' default survives a missing entry.
					If Not Trim(sTranslationText) = "" Then l_sObjectName = sTranslationText
				ElseIf Trim(sKey) = "" Then
					' Fixed-label fields leave sKey empty and always check the language file. A
					' comment field whose configured label is not blank matches neither branch, so
					' its configured label is kept and the file is not read.
					sKey = sTranslationCode
					' For example, Orhnum reads lbl0 from the frmOrderHead section; a non-blank
					' entry replaces "Order Number" with the translated text.
					sTranslationText = c_INI.ReadProfileString(sFormName, sKey, g_sFrmLngFile)
					If Not Trim(sTranslationText) = "" Then l_sObjectName = sTranslationText
				End If

			Else
				' An unknown name returns "" directly, with no language-file read.
				l_sObjectName = ""
			End If

		Catch ex As Exception
		Finally
		End Try

		' The return value is set through the function name after the Try block. If
		' ReadProfileString throws for Orhdateor, the swallowed exception still leaves "Order
		' Date" as the result.
		GetMLO002ObjectLink = l_sObjectName

	End Function


End Class
