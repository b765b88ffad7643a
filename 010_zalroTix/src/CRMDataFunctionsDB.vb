' Turns the internal column name of an object record into the caption shown to the user,
' preferring a company- or language-specific text over a built-in English default. A single Select
' Case fills three locals per known column: a default caption, a form control name and a language
' key. The rest of the method only reads those locals. For columns that have a control name, the
' caption is looked up first through g_DataFunctionsDB.GetLabel5 under the form key
' "frmObjectDetails", then through c_INI in the language file, and the first non-empty text wins.
' Columns without a control name take their caption from c_Mess message numbers instead, and any
' exception leaves the caption as it stood when it was thrown.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports mivelor
Imports mivelor.fennoNex
Imports DataLogicMsg = vallaTro.MessagesToUSer

Partial Public Class CRMDataFunctionsDB


    ''' <summary>
    ''' Returns the display caption for the column named sOrigName, or an empty string for "Nr" and
    ''' for any name not listed below. g_lCompanyNr selects the company whose captions GetLabel5
    ''' reads, and g_sFrmLangFile is the language file searched when that returns nothing. Example:
    ''' "Objtext1" starts as "Comment 01". If GetLabel5(g_lCompanyNr, "frmObjectDetails", "lbl4")
    ''' returns "Note", "Note" is returned. If it is empty, the INI entry "Objtext1" in section
    ''' "frmObjectDetailsA" is tried, and if that is also empty, "Comment 01" is returned.
    ''' </summary>
    Public Function GetMLOBJ01FieldNameA(sOrigName As String, g_lCompanyNr As Integer, g_sFrmLangFile As String) As String

        Dim sNewName As String = String.Empty
        ' Caption being built and the value the Return hands back. It starts empty, so an
        ' unmatched column name comes back as an empty string, and after an exception it holds
        ' whatever had been assigned so far.
        Dim sMessage1 As String = String.Empty
        Dim sCurrentName As String = String.Empty
        ' Override text found by the GetLabel5 or INI lookup; when it ends up non-empty it
        ' replaces the default caption in sMessage1.
        Dim sLabel5Key As String = String.Empty
        ' Name of a form control set by the Select Case. After the Select Case only whether it is
        ' empty matters, because that alone decides if the GetLabel5 and INI lookups run.
        Dim sLabel As String = String.Empty
        ' Key passed to GetLabel5. It stays empty for the columns that get no control name, and
        ' for those it is never read.
        Dim sLangField As String = String.Empty

        ' Every step from here is inside the Try, so a failure in c_Mess, GetLabel5 or c_INI is
        ' swallowed by the empty Catch and the caption reached so far is returned.
        Try

            ' Each Case compares sOrigName with a literal column name. A name that matches nothing
            ' falls through with all three locals still empty, so no lookup runs and the method
            ' returns an empty string.
            Select Case sOrigName

                ' "Nr" is matched only so that it gets no caption. Nothing is set, the lookups are
                ' skipped because sLabel stays empty, and an empty string is returned.
                Case "Nr"

                ' From here to the last date column, each case sets a fixed English default, a
                ' control name and a language key. The language key, not the control name, is what
                ' GetLabel5 receives.
                Case "Objname"
                    sMessage1 = "Name"
                    sLabel = "Label1"
                    sLangField = "lbl1"

                ' Objdescription uses key lbl2 and Objtext1 continues at lbl4, so no case here
                ' uses lbl3; keys are assigned per case rather than by a running count.
                Case "Objdescription"
                    sMessage1 = "Description"
                    sLabel = "Label2"
                    sLangField = "lbl2"

                ' Text columns are numbered from 1, but their language keys start at lbl4 and jump
                ' in blocks (lbl24 at Objtext11, lbl106 at Objtext41, lbl154 at Objtext51). A key
                ' cannot be computed from the column number, so each mapping has to be kept
                ' exactly as written.
                Case "Objtext1"
                    sMessage1 = "Comment 01"
                    sLabel = "Label3"
                    sLangField = "lbl4"

                Case "Objtext2"
                    sMessage1 = "Comment 02"
                    sLabel = "Label4"
                    sLangField = "lbl5"

                Case "Objtext3"
                    sMessage1 = "Comment 03"
                    sLabel = "Label5"
                    sLangField = "lbl6"

                Case "Objtext4"
                    sMessage1 = "Comment 04"
                    sLabel = "Label6"
                    sLangField = "lbl7"

                Case "Objtext5"
                    sMessage1 = "Comment 05"
                    sLabel = "Label7"
                    sLangField = "lbl8"

                Case "Objtext6"
                    sMessage1 = "Comment 06"
                    sLabel = "Label8"
                    sLangField = "lbl9"

                Case "Objtext7"
                    sMessage1 = "Comment 07"
                    sLabel = "Label9"
                    sLangField = "lbl10"

                Case "Objtext8"
                    sMessage1 = "Comment 08"
                    sLabel = "Label10"
                    sLangField = "lbl11"

                Case "Objtext9"
                    sMessage1 = "Comment 09"
                    sLabel = "Label11"
                    sLangField = "lbl12"

                Case "Objtext10"
                    sMessage1 = "Comment 10"
                    sLabel = "Label12"
                    sLangField = "lbl13"

                ' Objtext11 starts the next block of keys: Objtext11 to Objtext40 use lbl24 to
                ' lbl53, one key per column.
                Case "Objtext11"
                    sMessage1 = "Comment 11"
                    sLabel = "Label13"
                    sLangField = "lbl24"

                Case "Objtext12"
                    sMessage1 = "Comment 12"
                    sLabel = "Label14"
                    sLangField = "lbl25"

                Case "Objtext13"
                    sMessage1 = "Comment 13"
                    sLabel = "Label15"
                    sLangField = "lbl26"

                Case "Objtext14"
                    sMessage1 = "Comment 14"
                    sLabel = "Label16"
                    sLangField = "lbl27"

                Case "Objtext15"
                    sMessage1 = "Comment 15"
                    sLabel = "Label17"
                    sLangField = "lbl28"

                Case "Objtext16"
                    sMessage1 = "Comment 16"
                    sLabel = "Label18"
                    sLangField = "lbl29"

                Case "Objtext17"
                    sMessage1 = "Comment 17"
                    sLabel = "Label19"
                    sLangField = "lbl30"

                Case "Objtext18"
                    sMessage1 = "Comment 18"
                    sLabel = "Label20"
                    sLangField = "lbl31"

                Case "Objtext19"
                    sMessage1 = "Comment 19"
                    sLabel = "Label21"
                    sLangField = "lbl32"

                Case "Objtext20"
                    sMessage1 = "Comment 20"
                    sLabel = "Label22"
                    sLangField = "lbl33"

                Case "Objtext21"
                    sMessage1 = "Comment 21"
                    sLabel = "Label43"
                    sLangField = "lbl34"

                Case "Objtext22"
                    sMessage1 = "Comment 22"
                    sLabel = "Label44"
                    sLangField = "lbl35"

                Case "Objtext23"
                    sMessage1 = "Comment 23"
                    sLabel = "Label45"
                    sLangField = "lbl36"

                Case "Objtext24"
                    sMessage1 = "Comment 24"
                    sLabel = "Label46"
                    sLangField = "lbl37"

                Case "Objtext25"
                    sMessage1 = "Comment 25"
                    sLabel = "Label47"
                    sLangField = "lbl38"

                Case "Objtext26"
                    sMessage1 = "Comment 26"
                    sLabel = "Label48"
                    sLangField = "lbl39"

                Case "Objtext27"
                    sMessage1 = "Comment 27"
                    sLabel = "Label49"
                    sLangField = "lbl40"

                Case "Objtext28"
                    sMessage1 = "Comment 28"
                    sLabel = "Label50"
                    sLangField = "lbl41"

                Case "Objtext29"
                    sMessage1 = "Comment 29"
                    sLabel = "Label51"
                    sLangField = "lbl42"

                Case "Objtext30"
                    sMessage1 = "Comment 30"
                    sLabel = "Label52"
                    sLangField = "lbl43"

                Case "Objtext31"
                    sMessage1 = "Comment 31"
                    sLabel = "Label53"
                    sLangField = "lbl44"

                Case "Objtext32"
                    sMessage1 = "Comment 32"
                    sLabel = "Label54"
                    sLangField = "lbl45"

                Case "Objtext33"
                    sMessage1 = "Comment 33"
                    sLabel = "Label55"
                    sLangField = "lbl46"

                Case "Objtext34"
                    sMessage1 = "Comment 34"
                    sLabel = "Label56"
                    sLangField = "lbl47"

                Case "Objtext35"
                    sMessage1 = "Comment 35"
                    sLabel = "Label57"
                    sLangField = "lbl48"

                Case "Objtext36"
                    sMessage1 = "Comment 36"
                    sLabel = "Label58"
                    sLangField = "lbl49"

                Case "Objtext37"
                    sMessage1 = "Comment 37"
                    sLabel = "Label59"
                    sLangField = "lbl50"

                Case "Objtext38"
                    sMessage1 = "Comment 38"
                    sLabel = "Label60"
                    sLangField = "lbl51"

                Case "Objtext39"
                    sMessage1 = "Comment 39"
                    sLabel = "Label61"
                    sLangField = "lbl52"

                Case "Objtext40"
                    sMessage1 = "Comment 40"
                    sLabel = "Label62"
                    sLangField = "lbl53"

                ' Objtext41 to Objtext50 use keys lbl106 to lbl115.
                Case "Objtext41"
                    sMessage1 = "Comment 41"
                    sLabel = "Label63"
                    sLangField = "lbl106"

                Case "Objtext42"
                    sMessage1 = "Comment 42"
                    sLabel = "Label64"
                    sLangField = "lbl107"

                Case "Objtext43"
                    sMessage1 = "Comment 43"
                    sLabel = "Label65"
                    sLangField = "lbl108"

                Case "Objtext44"
                    sMessage1 = "Comment 44"
                    sLabel = "Label66"
                    sLangField = "lbl109"

                Case "Objtext45"
                    sMessage1 = "Comment 45"
                    sLabel = "Label67"
                    sLangField = "lbl110"

                Case "Objtext46"
                    sMessage1 = "Comment 46"
                    sLabel = "Label68"
                    sLangField = "lbl111"

                Case "Objtext47"
                    sMessage1 = "Comment 47"
                    sLabel = "Label69"
                    sLangField = "lbl112"

                Case "Objtext48"
                    sMessage1 = "Comment 48"
                    sLabel = "Label70"
                    sLangField = "lbl113"

                Case "Objtext49"
                    sMessage1 = "Comment 49"
                    sLabel = "Label71"
                    sLangField = "lbl114"

                Case "Objtext50"
                    sMessage1 = "Comment 50"
                    sLabel = "Label72"
                    sLangField = "lbl115"

                ' Objtext51 to Objtext60 use keys lbl154 to lbl163.
                Case "Objtext51"
                    sMessage1 = "Comment 51"
                    sLabel = "Label73"
                    sLangField = "lbl154"

                Case "Objtext52"
                    sMessage1 = "Comment 52"
                    sLabel = "Label74"
                    sLangField = "lbl155"

                Case "Objtext53"
                    sMessage1 = "Comment 53"
                    sLabel = "Label75"
                    sLangField = "lbl156"

                ' Several cases share a control name, as Objtext53 and Objtext54 do here. This
                ' does not change the result, because only the language key and sOrigName reach
                ' the lookups.
                Case "Objtext54"
                    sMessage1 = "Comment 54"
                    sLabel = "Label75"
                    sLangField = "lbl157"

                Case "Objtext55"
                    sMessage1 = "Comment 55"
                    sLabel = "Label76"
                    sLangField = "lbl158"

                Case "Objtext56"
                    sMessage1 = "Comment 56"
                    sLabel = "Label77"
                    sLangField = "lbl159"

                Case "Objtext57"
                    sMessage1 = "Comment 57"
                    sLabel = "Label78"
                    sLangField = "lbl160"

                Case "Objtext58"
                    sMessage1 = "Comment 58"
                    sLabel = "Label79"
                    sLangField = "lbl161"

                Case "Objtext59"
                    sMessage1 = "Comment 59"
                    sLabel = "Label80"
                    sLangField = "lbl162"

                Case "Objtext60"
                    sMessage1 = "Comment 60"
                    sLabel = "Label81"
                    sLangField = "lbl163"
                ' Number columns: Objnumfield1 to Objnumfield5 use keys lbl19 to lbl23, and
                ' Objnumfield6 to Objnumfield20 continue at lbl69 to lbl83.
                Case "Objnumfield1"
                    sMessage1 = "Nr 01"
                    sLabel = "Label33"
                    sLangField = "lbl19"

                Case "Objnumfield2"
                    sMessage1 = "Nr 02"
                    sLabel = "Label34"
                    sLangField = "lbl20"

                Case "Objnumfield3"
                    sMessage1 = "Nr 03"
                    sLabel = "Label35"
                    sLangField = "lbl21"

                Case "Objnumfield4"
                    sMessage1 = "Nr 04"
                    sLabel = "Label36"
                    sLangField = "lbl22"

                Case "Objnumfield5"
                    sMessage1 = "Nr 05"
                    sLabel = "Label37"
                    sLangField = "lbl23"

                Case "Objnumfield6"
                    sMessage1 = "Nr 06"
                    sLabel = "Label38"
                    sLangField = "lbl69"

                Case "Objnumfield7"
                    sMessage1 = "Nr 07"
                    sLabel = "Label39"
                    sLangField = "lbl70"

                Case "Objnumfield8"
                    sMessage1 = "Nr 08"
                    sLabel = "Label40"
                    sLangField = "lbl71"

                Case "Objnumfield9"
                    sMessage1 = "Nr 09"
                    sLabel = "Label41"
                    sLangField = "lbl72"

                Case "Objnumfield10"
                    sMessage1 = "Nr 10"
                    sLabel = "Label42"
                    sLangField = "lbl73"

                Case "Objnumfield11"
                    sMessage1 = "Nr 11"
                    sLabel = "Label73"
                    sLangField = "lbl74"

                Case "Objnumfield12"
                    sMessage1 = "Nr 12"
                    sLabel = "Label74"
                    sLangField = "lbl75"

                Case "Objnumfield13"
                    sMessage1 = "Nr 13"
                    sLabel = "Label75"
                    sLangField = "lbl76"

                Case "Objnumfield14"
                    sMessage1 = "Nr 14"
                    sLabel = "Label76"
                    sLangField = "lbl77"

                Case "Objnumfield15"
                    sMessage1 = "Nr 15"
                    sLabel = "Label77"
                    sLangField = "lbl78"

                Case "Objnumfield16"
                    sMessage1 = "Nr 16"
                    sLabel = "Label78"
                    sLangField = "lbl79"

                Case "Objnumfield17"
                    sMessage1 = "Nr 17"
                    sLabel = "Label79"
                    sLangField = "lbl80"

                Case "Objnumfield18"
                    sMessage1 = "Nr 18"
                    sLabel = "Label80"
                    sLangField = "lbl81"

                Case "Objnumfield19"
                    sMessage1 = "Nr 19"
                    sLabel = "Label81"
                    sLangField = "lbl82"

                Case "Objnumfield20"
                    sMessage1 = "Nr 20"
                    sLabel = "Label82"
                    sLangField = "lbl83"
                ' Check columns are numbered from 1 while their control names count from chk0. The
                ' language key follows the column number, so Objcheck1 looks up "CHK1" and
                ' Objcheck20 looks up "CHK20".
                Case "Objcheck1"
                    sMessage1 = "Check 1"
                    sLabel = "chk0"
                    sLangField = "CHK1"

                Case "Objcheck2"
                    sMessage1 = "Check 2"
                    sLabel = "chk1"
                    sLangField = "CHK2"

                Case "Objcheck3"
                    sMessage1 = "Check 3"
                    sLabel = "chk2"
                    sLangField = "CHK3"

                Case "Objcheck4"
                    sMessage1 = "Check 4"
                    sLabel = "chk3"
                    sLangField = "CHK4"

                Case "Objcheck5"
                    sMessage1 = "Check 5"
                    sLabel = "chk4"
                    sLangField = "CHK5"

                Case "Objcheck6"
                    sMessage1 = "Check 6"
                    sLabel = "chk5"
                    sLangField = "CHK6"

                Case "Objcheck7"
                    sMessage1 = "Check 7"
                    sLabel = "chk6"
                    sLangField = "CHK7"

                Case "Objcheck8"
                    sMessage1 = "Check 8"
                    sLabel = "chk7"
                    sLangField = "CHK8"

                Case "Objcheck9"
                    sMessage1 = "Check 9"
                    sLabel = "chk8"
                    sLangField = "CHK9"

                Case "Objcheck10"
                    sMessage1 = "Check 10"
                    sLabel = "chk9"
                    sLangField = "CHK10"

                Case "Objcheck11"
                    sMessage1 = "Check 11"
                    sLabel = "chk10"
                    sLangField = "CHK11"

                Case "Objcheck12"
                    sMessage1 = "Check 12"
                    sLabel = "chk11"
                    sLangField = "CHK12"

                Case "Objcheck13"
                    sMessage1 = "Check 13"
                    sLabel = "chk12"
                    sLangField = "CHK13"

                Case "Objcheck14"
                    sMessage1 = "Check 14"
                    sLabel = "chk13"
                    sLangField = "CHK14"

                Case "Objcheck15"
                    sMessage1 = "Check 15"
                    sLabel = "chk14"
                    sLangField = "CHK15"

                Case "Objcheck16"
                    sMessage1 = "Check 16"
                    sLabel = "chk15"
                    sLangField = "CHK16"

                Case "Objcheck17"
                    sMessage1 = "Check 17"
                    sLabel = "chk16"
                    sLangField = "CHK17"

                Case "Objcheck18"
                    sMessage1 = "Check 18"
                    sLabel = "chk17"
                    sLangField = "CHK18"

                Case "Objcheck19"
                    sMessage1 = "Check 19"
                    sLabel = "chk18"
                    sLangField = "CHK19"

                Case "Objcheck20"
                    sMessage1 = "Check 20"
                    sLabel = "chk19"
                    sLangField = "CHK20"
                ' Date columns: Objdate1 to Objdate5 use lbl14 to lbl18, Objdate6 to Objdate20 use
                ' lbl54 to lbl68, Objdate21 to Objdate25 use lbl101 to lbl105, and Objdate26 to
                ' Objdate40 use lbl164 to lbl178.
                Case "Objdate1"
                    sMessage1 = "Date 01"
                    sLabel = "Label23"
                    sLangField = "lbl14"

                Case "Objdate2"
                    sMessage1 = "Date 02"
                    sLabel = "Label24"
                    sLangField = "lbl15"

                Case "Objdate3"
                    sMessage1 = "Date 03"
                    sLabel = "Label25"
                    sLangField = "lbl16"

                Case "Objdate4"
                    sMessage1 = "Date 04"
                    sLabel = "Label26"
                    sLangField = "lbl17"

                Case "Objdate5"
                    sMessage1 = "Date 05"
                    sLabel = "Label27"
                    sLangField = "lbl18"

                Case "Objdate6"
                    sMessage1 = "Date 06"
                    sLabel = "Label28"
                    sLangField = "lbl54"

                Case "Objdate7"
                    sMessage1 = "Date 07"
                    sLabel = "Label29"
                    sLangField = "lbl55"

                Case "Objdate8"
                    sMessage1 = "Date 08"
                    sLabel = "Label30"
                    sLangField = "lbl56"

                Case "Objdate9"
                    sMessage1 = "Date 09"
                    sLabel = "Label31"
                    sLangField = "lbl57"

                Case "Objdate10"
                    sMessage1 = "Date 10"
                    sLabel = "Label32"
                    sLangField = "lbl58"

                Case "Objdate11"
                    sMessage1 = "Date 11"
                    sLabel = "Label63"
                    sLangField = "lbl59"

                Case "Objdate12"
                    sMessage1 = "Date 12"
                    sLabel = "Label64"
                    sLangField = "lbl60"

                Case "Objdate13"
                    sMessage1 = "Date 13"
                    sLabel = "Label65"
                    sLangField = "lbl61"

                Case "Objdate14"
                    sMessage1 = "Date 14"
                    sLabel = "Label66"
                    sLangField = "lbl62"

                Case "Objdate15"
                    sMessage1 = "Date 15"
                    sLabel = "Label67"
                    sLangField = "lbl63"

                Case "Objdate16"
                    sMessage1 = "Date 16"
                    sLabel = "Label68"
                    sLangField = "lbl64"

                Case "Objdate17"
                    sMessage1 = "Date 17"
                    sLabel = "Label69"
                    sLangField = "lbl65"

                Case "Objdate18"
                    sMessage1 = "Date 18"
                    sLabel = "Label70"
                    sLangField = "lbl66"

                Case "Objdate19"
                    sMessage1 = "Date 19"
                    sLabel = "Label71"
                    sLangField = "lbl67"

                Case "Objdate20"
                    sMessage1 = "Date 20"
                    sLabel = "Label72"
                    sLangField = "lbl68"

                ' Objdate20 to Objdate40 all carry the same control name. Each still gets its own
                ' caption because GetLabel5 is keyed by sLangField and the INI fallback by
                ' sOrigName.
                Case "Objdate21"
                    sMessage1 = "Date 21"
                    sLabel = "Label72"
                    sLangField = "lbl101"

                Case "Objdate22"
                    sMessage1 = "Date 22"
                    sLabel = "Label72"
                    sLangField = "lbl102"

                Case "Objdate23"
                    sMessage1 = "Date 23"
                    sLabel = "Label72"
                    sLangField = "lbl103"

                Case "Objdate24"
                    sMessage1 = "Date 24"
                    sLabel = "Label72"
                    sLangField = "lbl104"

                Case "Objdate25"
                    sMessage1 = "Date 25"
                    sLabel = "Label72"
                    sLangField = "lbl105"

                Case "Objdate26"
                    sMessage1 = "Date 26"
                    sLabel = "Label72"
                    sLangField = "lbl164"

                Case "Objdate27"
                    sMessage1 = "Date 27"
                    sLabel = "Label72"
                    sLangField = "lbl165"

                Case "Objdate28"
                    sMessage1 = "Date 28"
                    sLabel = "Label72"
                    sLangField = "lbl166"

                Case "Objdate29"
                    sMessage1 = "Date 29"
                    sLabel = "Label72"
                    sLangField = "lbl167"

                Case "Objdate30"
                    sMessage1 = "Date 30"
                    sLabel = "Label72"
                    sLangField = "lbl168"

                Case "Objdate31"
                    sMessage1 = "Date 31"
                    sLabel = "Label72"
                    sLangField = "lbl169"

                Case "Objdate32"
                    sMessage1 = "Date 32"
                    sLabel = "Label72"
                    sLangField = "lbl170"

                Case "Objdate33"
                    sMessage1 = "Date 33"
                    sLabel = "Label72"
                    sLangField = "lbl171"

                Case "Objdate34"
                    sMessage1 = "Date 34"
                    sLabel = "Label72"
                    sLangField = "lbl172"

                Case "Objdate35"
                    sMessage1 = "Date 35"
                    sLabel = "Label72"
                    sLangField = "lbl173"

                Case "Objdate36"
                    sMessage1 = "Date 36"
                    sLabel = "Label72"
                    sLangField = "lbl174"

                Case "Objdate37"
                    sMessage1 = "Date 37"
                    sLabel = "Label72"
                    sLangField = "lbl175"

                Case "Objdate38"
                    sMessage1 = "Date 38"
                    sLabel = "Label72"
                    sLangField = "lbl176"

                Case "Objdate39"
                    sMessage1 = "Date 39"
                    sLabel = "Label72"
                    sLangField = "lbl177"

                Case "Objdate40"
                    sMessage1 = "Date 40"
                    sLabel = "Label72"
                    sLangField = "lbl178"

                ' The remaining columns leave sLabel empty, so the GetLabel5 and INI lookups are
                ' skipped. The caption comes only from c_Mess.ShowMessage, with a built-in English
                ' text when that returns an empty string.
                Case "ObjSerialNo"
                    sMessage1 = c_Mess.ShowMessage(1402)
                    ' The comparison with "" is also true when ShowMessage returns Nothing,
                    ' because Visual Basic treats Nothing as equal to an empty string in this
                    ' comparison, so the fallback covers both cases.
                    If sMessage1 = "" Then sMessage1 = "Serial No"
                    sLabel = ""

                Case "Objmemo"
                    sLabel = ""
                    ' Same pattern as the serial number: a message number for the caption and a
                    ' fixed English fallback. sLangField stays empty and is not used for these
                    ' columns.
                    sMessage1 = c_Mess.ShowMessage(1403)
                    If sMessage1 = "" Then sMessage1 = "Memo"

                Case "DefaultAdrnum"
                    sLabel = ""
                    sMessage1 = c_Mess.ShowMessage(1404)
                    If sMessage1 = "" Then sMessage1 = "Default Address Nr"

                Case "DefaultCusnum"
                    sLabel = ""
                    sMessage1 = c_Mess.ShowMessage(1405)
                    If sMessage1 = "" Then sMessage1 = "Default Customer Nr"

                Case "DefaultCorrnum"
                    sLabel = ""
                    sMessage1 = c_Mess.ShowMessage(1406)
                    If sMessage1 = "" Then sMessage1 = "Default Corr Nr"

                ' This is the last listed column. Any name not matched above ends the Select Case
                ' with sMessage1, sLabel and sLangField all still empty.
                Case "Prename"
                    sLabel = ""
                    sMessage1 = c_Mess.ShowMessage(1407)
                    If sMessage1 = "" Then sMessage1 = "Prename"
            End Select

            ' Only columns given a control name in the Select Case reach the lookups. For the
            ' others sLabel5Key stays empty, and the check further down leaves sMessage1
            ' unchanged.
            If Not sLabel = "" Then
                ' The per-company caption for this form and language key is tried first; a
                ' non-empty result skips the INI file entirely.
                sLabel5Key = g_DataFunctionsDB.GetLabel5(g_lCompanyNr, "frmObjectDetails", sLangField)
                ' If GetLabel5 returns Nothing rather than an empty string, calling ToString on it
                ' throws, and the Catch then returns the English default already held in
                ' sMessage1.
                If sLabel5Key.ToString.Length <= 0 Then
                    sCurrentName = sLabel
                    ' This second source is keyed by the column name itself under section
                    ' "frmObjectDetailsA", not by sLangField. An entry in the language file
                    ' overrides the default only when the database lookup gave no text.
                    sLabel5Key = c_INI.ReadProfileString("frmObjectDetailsA", sOrigName, g_sFrmLangFile)
                End If

            End If


            ' A non-empty text from either source replaces the default. An empty result, or
            ' Nothing (which compares equal to ""), keeps the English caption or the c_Mess
            ' message.
            If Not sLabel5Key = "" Then
                sMessage1 = sLabel5Key
            End If

        Catch ex As Exception

        End Try

        ' Returns the override, the default, or an empty string for unlisted names. After an
        ' exception it returns whatever sMessage1 held at that moment, which may be the default or
        ' still empty.
        Return sMessage1

    End Function
End Class
