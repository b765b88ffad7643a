Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports vallaTro
Imports melraNo
Imports fenmeTia
Imports ixleNia

Partial Public Class ctsAP

    '**** BUSINESSLOGIC VARIABLE ******************
    '**********************************************

    '*** Global File Variables ***

    ''' <summary>
    ''' Runs one upgrade step, chosen by exact name, only when OldVer1 is lower than CurVer1, compared
    ''' part by part from the left over the three dot-separated parts.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean

        Dim sCurVer() As String, sOldVer() As String
        Dim lOldVer As Integer, lCurVer As Integer
        Dim Err As Exception

        Try

            ' Example: old "3.1.12" and current "3.1.15" give 12 < 15, and old "3.1.40" and current
            ' "3.2.10" give 1 < 2, so the step runs. Equal versions run nothing.
            sCurVer = Split(CurVer1, ".")
            sOldVer = Split(OldVer1, ".")

            Try
                lOldVer = Val(sOldVer(2).ToString)
                lCurVer = Val(sCurVer(2).ToString)
                ' The first of the three parts that differs, from the left, decides.
                For i As Integer = 1 To 0 Step -1
                    If Val(sOldVer(i)) <> Val(sCurVer(i)) Then lOldVer = Val(sOldVer(i)) : lCurVer = Val(sCurVer(i))
                Next
            Catch Err
                ' A version with fewer than three parts throws here. Both numbers then end at 0, 0
                ' < 0 is false, and no step runs.
                lOldVer = 0
            End Try

            ' Set before the Select, so equal versions or a name with no matching Case return
            ' True.
            RunTableStructure = True

            If lOldVer < lCurVer Then

                'Runs only if old is lower than new
                'Migration Procedures for this version
                Select Case sName

                    Case "Check9" 'Added a new table TABLE Correction_Diff_Exch_Calc [Exch DiffExch ID]
                        RunTableStructure = Check9()

                    Case "Check11" 'Added a field to Country file
                        RunTableStructure = Check11()

                    Case "Check12" 'Is supinvHold = 1 also supinvPost = 1
                        RunTableStructure = Check12()

                    Case "Check13" 'convert icon passord
                        RunTableStructure = Check13()

                    Case "Check14" 'convert admin file password
                        RunTableStructure = Check14()

                    Case "AutoCorrectPayVATA" 'finds AP corrections that are ONLY for clients with VAT changes

                    Case "Check24" 'Add field userRevalid DateMsg to USR
                        RunTableStructure = Check24()

                    Case "Check26" 'Add fieldSTSicat1 and 2 to balance sheet/profit and loss
                        RunTableStructure = Check26()

                    Case "Check1"  'Converts old balance sheet/profit and loss templates to new format 
                        'converting all passwords to new encrypted passwords
                        'added field SICode
                        'new text reference
                        RunTableStructure = Check1()

                    Case "Check2" 'Added field to stop Ovs posting on Sales vouchers
                        RunTableStructure = Check2()

                    Case "Check3" 'ICON to ICOSP added field to Sup
                        RunTableStructure = Check3()

                    Case "Check4" 'Added field to Login to disable account despite number of logins
                        RunTableStructure = Check4()

                    Case "Check5" 'Added field to block userEnquiry, userExport and userBaseCurPay
                        RunTableStructure = Check5()

                    Case "Check6" 'create Multi Bank Account
                        RunTableStructure = Check6()

                    Case "Check8" 'cleans up old table BANK CASH CODE
                        RunTableStructure = Check8()

                    Case "Check19" 'Update Mivelor Schema
                        RunTableStructure = Check19()

                    Case "Check20" 'Push fields into Mivelor Schema
                        RunTableStructure = Check20()

                    Case "Check21" 'Update Mivelor Schema
                        RunTableStructure = Check21()

                    Case "Check22" 'Update ICON Schema
                        RunTableStructure = Check22()

                    Case "Check23" 'change Cheque Registered amounts
                        RunTableStructure = Check23()

                    Case "Check25" 'add field to USR - userFOAllow
                        RunTableStructure = Check25()

                    Case "Check27" 'change size of fields in admin
                        RunTableStructure = Check27()

                    Case "Check29" 'Mivelor change field sets for MLF054, 071 and 065
                        RunTableStructure = Check29()

                    Case "Check28" 'Add field ConID to Countries and field Mobile to Contacts
                        RunTableStructure = Check28()

                    Case "Check30" 'create commands for CD Stats
                        RunTableStructure = Check30()

                    Case "Check31" 'Add field to MLS039 BkgnomAcc - absorbed into MLK005
                        RunTableStructure = Check31()

                    Case "Check32" 'new field on client TRNGeneric
                        RunTableStructure = Check32()

                    Case "Check34"
                        RunTableStructure = Check34()

                    Case "Check35"
                        RunTableStructure = Check35()

                    Case "Check36" 'Added field to allow notations against vouchers in MLK052
                        RunTableStructure = Check36()

                    Case "Check37" 'Added new table ExchangeCont
                        RunTableStructure = Check37()

                    Case "Check38" 'RSupUseSAge and RCustUse Age added to PREF
                        RunTableStructure = Check38()

                    Case "Check39" 'Added field StateCode to bank Table
                        RunTableStructure = Check39()

                    Case "Check40" 'Added field to control inclusion of payments addded in CD statements
                        RunTableStructure = Check40()

                    Case "Check41" ' new inv ref field
                        RunTableStructure = Check41()

                    Case "Check42" ' Cheque Errors report
                        RunTableStructure = Check42()

                    Case "Check43" ' lAPlastDetptr correction
                        RunTableStructure = Check43()

                    Case "Check44" ' correction to VAT Analysis and VAT Transactions
                        RunTableStructure = Check44()

                    Case "Check45" ' add field to MLK005 and MLG005
                        RunTableStructure = Check45()

                    Case "Check46" ' Rounding for DayCats
                        RunTableStructure = Check46()

                    Case "Check47" ' Remove Group from Client to Client + Locatin Level
                        RunTableStructure = Check47()

                    Case "Check48" ' Remove Script Files
                        RunTableStructure = Check48()

                    Case "Check49"
                        RunTableStructure = Check49()

                    Case "Check50" ' Created new report XREF and fields to MLK053 for this report
                        RunTableStructure = Check50()

                    Case "Check51" ' Check passwords
                        RunTableStructure = Check51()

                    Case "Check52" ' Client file access
                        RunTableStructure = Check52()

                    Case "Check53"
                        RunTableStructure = Check53()

                    Case "Check54"
                        RunTableStructure = Check54()

                    Case "Check55"
                        RunTableStructure = Check55()

                    Case "Check56"
                        RunTableStructure = Check56()

                    Case "Check57"
                        RunTableStructure = Check57()

                    Case "Check58"
                        RunTableStructure = Check58()

                    Case "Check59"
                        RunTableStructure = Check59()

                    Case "Check60"
                        RunTableStructure = Check60()

                    Case "Check61"
                        RunTableStructure = Check61()

                    Case "Check62"
                        RunTableStructure = Check62()

                    Case "Check63"
                        RunTableStructure = Check63()

                    Case "Check64" ' new fields to Imports
                        RunTableStructure = Check64()

                    Case "Check65" ' new field to Ctrl file
                        RunTableStructure = Check65()

                    Case "Check66" 'new key to ForImpS
                        RunTableStructure = Check66()

                    Case "Check67" 'unique key to UserImports and UnmaskImports
                        RunTableStructure = Check67()

                    Case "Check68" 'new field to FPI GLI
                        RunTableStructure = Check68()

                    Case "Check69" 'added field to export lines added
                        RunTableStructure = Check69()

                    Case "Check70" 'added new field for gl int to CtrlGL
                        RunTableStructure = Check70()

                    Case "Check71" 'add field to export and TSTCOA
                        RunTableStructure = Check71()

                    Case "Check72" 'field changes to CustBills
                        RunTableStructure = Check72()

                    Case "Check73" 'change to ExpSumPLReps
                        RunTableStructure = Check73()

                    Case "Check74" 'add field to balance sheet tab's for financial year bars
                        RunTableStructure = Check74()

                    Case "Check75" '#118
                        RunTableStructure = Check75()

                    Case "Check76" '#158
                        RunTableStructure = Check76()

                    Case "Check77" '#227
                        RunTableStructure = Check77()

                    Case "Check78" ' #163
                        RunTableStructure = Check78()

                    Case "Check79" ' #111 and 231 and 241: new fields for pr1 and 2 client groups
                        RunTableStructure = Check79()

                    Case "Check80" ' #190
                        RunTableStructure = Check80()

                    Case "Check81" ' add new key to MLK005
                        RunTableStructure = Check81()

                    Case "Check82" '"Cash Discount - add new field to tab (split field)"
                        RunTableStructure = Check82()

                    Case "Check83" '#170: add new tab fields to MLF095, MLF085, MLF087, MLF096, MLF097, MLF088 and presets, amend comapre table BS, add two new fields to admin - AdminSQLNonKey and admin side file
                        RunTableStructure = Check83()

                    Case "Check84" ' CUR column
                        RunTableStructure = Check84()

                End Select

            End If


        Catch Err

            ' An exception before True is assigned returns False. After that point, the last
            ' assigned value is returned.
            Exit Function

        End Try


    End Function

    ''' <summary>
    ''' Closes only an open connection and drops both cached schema tables. Errors are swallowed.
    ''' </summary>
    Private Sub CloseConnection()

        Dim Err As Exception

        Try
            If OLEDBConn1.State = ConnectionState.Open Then
                OLEDBConn1.Close()
            End If

            SchemaTable = Nothing
            SchemaTableT = Nothing
        Catch Err
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the work table of vouchers with wrong VAT rates, then corrects them. Step2 runs
    ''' only if Step1 succeeded.
    ''' </summary>
    Public Function AutoCorrectPayVATA() As Boolean

        Dim bReturn1 As Boolean

        Try

            ' TableExists takes the bare name. DeleteTable needs brackets because the name
            ' contains spaces inside SQL.
            If BLLDF.TableExists(1, "AP Correct Payments") Then

                BLLDF.DeleteTable(1, "[AP Correct Payments]")
                If Err.Number <> 0 Then
                    GoTo AutoCorrectPayVATA_Error
                End If

            End If

            ' Step1 creates the table with SELECT INTO, which fails if it still exists, so it must
            ' be dropped first.
            bReturn1 = Step1()
            If bReturn1 = True Then
                bReturn1 = Step2()
            End If

        Catch ex As Exception

        End Try

        ' False if Step1 failed or an exception occurred before a result was assigned.
        AutoCorrectPayVATA = bReturn1

        Exit Function

AutoCorrectPayVATA_Error:

    End Function

    Private Function Step1() As Boolean
        Dim sSQL As String
        Dim Err As Exception

        Try
            ' Picks supplier lines of type S or O entered on or after Vatdate2 whose VAT category
            ' is type '2' with Vatdate2 set. A line is picked when its Krevatp differs from the
            ' expected new rate. A voucher with several such lines gets one row per line, and
            ' Step2 processes every row.
            sSQL = "SELECT MLK005.Kresupnum, MLK005.Krevoucher, MLK005.KreTranNr " ' newly added entry
            sSQL += "INTO [AP Correct Payments] " ' newly added entry
            sSQL += "FROM MLK005 INNER JOIN MLG004 ON MLK005.Krevatcat = MLG004.Vatcat "
            sSQL += "WHERE (((MLK005.Krevatcat) In (SELECT MLG004.Vatcat From MLG004 "
            sSQL += "WHERE (((MLG004.Vattype)='2') AND ((MLG004.Vatdate2) Is Not Null));)) AND "
            sSQL += "((MLK005.Kretype) In ('S','O')) AND "
            ' Expected rate when Vatdeduct is true: Vatpercent2 times Vatdeductp. Example: 20 *
            ' 0.5 = 10, so a line at 10 is skipped and a line at 20 is picked.
            sSQL += "((MLK005.Krevatp)<>IIf([MLG004].[Vatdeduct],[MLG004].[Vatpercent2]*[MLG004].[Vatdeductp],"
            sSQL += "[MLG004].[Vatpercent2])) AND ((MLK005.Kreentrydate)>=[MLG004].[Vatdate2])); "

            BLLDF.ExecuteSQL(1, sSQL)

            Step1 = True

        Catch Err

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Rewrites the general ledger lines of one transaction and voucher from the matching MLK005
    ''' line. Each coding line and its VAT twin line is written.
    ''' </summary>
    Private Function CorrectMLG005(ByVal lWhatSup As Long, _
                                    ByVal sWhatV As String, _
                                    ByVal lWhatTran1 As Long) As Boolean
        Dim bCheckSeq As Boolean

        Dim bResult As Boolean
        Dim rs3 As DataView
        Dim dVatUsed As Double
        Dim lCount As Integer
        Dim lCurSeq As Long, lWhatSeq As Long, lNextSeq As Long

        Dim sStemp As String
        Dim sSQL As String
        Dim sWhatCat As String

        Dim ex As Exception

        Try
            bCheckSeq = False

            ' Bkgvoucher1 is matched as text here. The UPDATEs below match Bkgvoucher as a number.
            sStemp = "SELECT MLG005.* " & _
                    "From MLG005 " & _
                    "Where (((MLG005.BkgTranNr) = " & lWhatTran1 & ") And " & _
                    "((MLG005.Bkgvoucher1) = '" & Replace(sWhatV, "'", "''") & "')) " & _
                    "ORDER BY MLG005.Bkgvouchseq;"

            rs3 = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

            ' No ledger lines for the transaction still returns True.
            If rs3.Count > 0 Then

                lCount = 0
                lCurSeq = Val(rs3(lCount).Item("Bkgvouchseq").ToString)

                Do While lCount < rs3.Count

                    'Ignore those transactions that have no VAT sequence attched to them
                    lNextSeq = Val(rs3(lCount).Item("Bkgvouseqvat").ToString)
                    ' Bkgvouseqvat holds the sequence of this line's VAT twin line. Zero means no
                    ' twin, and the line is left unchanged.
                    If lNextSeq <> 0 Then
                        'Check to see if the transaction line has a VAT sequence entered
                        'If so, run Check Sub to find out if it is a G/L Coding account that has
                        'Dated Vat or Normal VAT
                        'Dated VAT will always return a False from the Sub CheckSeq
                        If bCheckSeq Then
                            'We are looking for the second twin line to post this coding line to
                            lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 2)
                        Else
                            'We are looking for the first twin line to post this coding line to
                            lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 1)
                            'If used dated VAT twin lines then check all sequences as MLK005 default
                            'is normal VAT twin line (thus lWhatSeq will reutrn as 0), not dated VAT
                            If lWhatSeq <= 0 Then
                                lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 2)
                            End If
                            ' Only the first coding line uses Krevatseq. Every later coding line
                            ' takes Kreotherseq from the voucher's 'Z' line.
                            bCheckSeq = True
                        End If

                        sStemp = "SELECT * FROM MLK005 WHERE " & _
                                "Kresupnum = " & lWhatSup & " And " & _
                                "Krevoucher = '" & Replace(sWhatV, "'", "''") & "' And " & _
                                "Krevouchseq = " & lWhatSeq

                        rsK = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

                        ' If no MLK005 line has that sequence, this coding line and its twin stay
                        ' unchanged.
                        If rsK.Count > 0 Then

                            sWhatCat = Format(rsK(0).Item("Krevatcat").ToString, "")
                            dVatUsed = ReturnVATActual(sWhatCat)

                            sSQL = "UPDATE MLG005 Set "
                            ' Example: Kreamount1 120 and Krevatamount1 20 give a coding line
                            ' credit of 100 and a VAT base of 20. The twin then gets credit 20 and
                            ' base 120.
                            sSQL = sSQL & "BkgamountCredit = " & g_DataFunctionsDB.ReturnRoundedNum1(Val(rsK(0).Item("Kreamount1").ToString) - Val(rsK(0).Item("Krevatamount1").ToString), CompanyFormat1, DecimalDigits1, False) & ", "
                            sSQL = sSQL & "BkgVATBase = " & Val(rsK(0).Item("Krevatamount1").ToString) & ", "
                            sSQL = sSQL & "BkgVatPercent = " & Val(rsK(0).Item("Krevatp").ToString) & ", "
                            sSQL = sSQL & "BkgVATpUsed = " & dVatUsed & " "
                            sSQL = sSQL & "WHERE "
                            sSQL = sSQL & "BkgTranNr = " & lWhatTran1 & " AND "
                            sSQL = sSQL & "Bkgvoucher = " & Val(rs3(lCount).Item("Bkgvoucher").ToString) & " AND "
                            sSQL = sSQL & "Bkgvouchseq = " & Val(rs3(lCount).Item("Bkgvouchseq").ToString) & " "

                            BLLDF.ExecuteSQL(1, sSQL)
                            bResult = True

                            If Err.Number <> 0 Then
                                bResult = False
                            End If

                            If bResult = True Then
                                'Now do the VAT twin line
                                rs3.RowFilter = ""
                                ' The filter narrows the same view to the twin row, so rs3(0)
                                ' below is the twin line, not the first coding line.
                                rs3.RowFilter = "Bkgvouchseq = " & lNextSeq
                                If rs3.Count > 0 Then
                                    sSQL = "UPDATE MLG005 Set "
                                    sSQL = sSQL & "BkgamountCredit = " & Val(rsK(0).Item("Krevatamount1").ToString) & ", "
                                    sSQL = sSQL & "BkgVATBase = " & Val(rsK(0).Item("Kreamount1").ToString) & ", "
                                    sSQL = sSQL & "BkgVatPercent = " & Val(rsK(0).Item("Krevatp").ToString) & ", "
                                    sSQL = sSQL & "BkgVATpUsed = " & dVatUsed & " "
                                    sSQL = sSQL & "WHERE "
                                    sSQL = sSQL & "BkgTranNr = " & lWhatTran1 & " AND "
                                    sSQL = sSQL & "Bkgvoucher = " & Val(rs3(0).Item("Bkgvoucher").ToString) & " AND "
                                    sSQL = sSQL & "Bkgvouchseq = " & lNextSeq & " "

                                    BLLDF.ExecuteSQL(1, sSQL)

                                End If
                                ' Must be cleared before the loop continues. lCount indexes the
                                ' full ordered view, and a leftover filter would shrink Count and
                                ' shift rows.
                                rs3.RowFilter = ""
                            End If

                        End If

                    End If

                    lCount = lCount + 1

                Loop


            End If

            ' True also when nothing matched. Only an exception returns False.
            CorrectMLG005 = True
            Exit Function

        Catch ex

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Returns Krevatseq for nWhat 0 or 1, otherwise Kreotherseq, from the voucher's 'Z' line.
    ''' </summary>
    Private Function CheckIfSeq(ByVal lWhatSup As Long, _
                                ByVal sWhatV As String, _
                                ByVal nWhat As Integer) As Long


        Dim sStemp As String
        Dim Err As Exception

        Dim rs As DataView

        Try
            Select Case nWhat
                Case 0, 1
                    sStemp = "SELECT MLK005.Krevatseq " & _
                            "From MLK005 " & _
                            "WHERE (((MLK005.Kresupnum)=" & lWhatSup & ") AND ((MLK005.Krevoucher)='" & Replace(sWhatV, "'", "''") & "') AND ((MLK005.Kretype)='Z'));"
                Case Else
                    sStemp = "SELECT MLK005.Kreotherseq " & _
                            "From MLK005 " & _
                            "WHERE (((MLK005.Kresupnum)=" & lWhatSup & ") AND ((MLK005.Krevoucher)='" & Replace(sWhatV, "'", "''") & "') AND ((MLK005.Kretype)='Z'));"
            End Select

            rs = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

            If rs.Count > 0 Then
                ' Val turns an empty or null column into 0, the same value as no 'Z' line at all.
                CheckIfSeq = Val(rs(0).Item(0).ToString)
            Else
                ' Callers treat 0 as "not found". An exception also leaves the default 0.
                CheckIfSeq = 0
            End If

            Exit Function

        Catch Err

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Corrects every voucher listed in the work table. Needs the table Step1 creates, and returns
    ''' False if it is missing.
    ''' </summary>
    Private Function Step2() As Boolean

        Dim rs As DataView
        Dim sStemp As String
        Dim i As Integer
        Dim lWhatTran1 As Long, lWhatSup As Long
        Dim sWhatV As String, bReturn1 As Boolean
        Dim Err As Exception

        Try
            'select all matching coding line transactions that are not set at the new VAT Rate
            'correct these lines with the correct VAT
            'Should correct in MLG005, MLG005T (only those lines processed as ON the table)

            bReturn1 = BLLDF.TableExists(1, "AP Correct Payments")

            If bReturn1 = False Then
                ' Jumps past the success assignment, so the function returns False.
                GoTo Step2_Error
            End If

            sStemp = "SELECT * FROM [AP Correct Payments]"
            rs = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

            i = 0
            Do While i < rs.Count

                lWhatSup = Val(rs(i).Item("Kresupnum").ToString)
                sWhatV = rs(i).Item("Krevoucher").ToString
                lWhatTran1 = Val(rs(i).Item("KreTranNr").ToString)


                'Correct MLK005
                bReturn1 = CorrectMLK005(lWhatSup, sWhatV)
                ' The ledger corrections copy amounts and percent from MLK005. They run after
                ' CorrectMLK005 so they carry whatever it wrote, and are skipped when it fails.
                If bReturn1 = True Then
                    'Correct MLG005
                    If lWhatTran1 > 0 Then
                        ' Both ledger tables are corrected whatever the MLG005 result is. A zero
                        ' transaction number skips both.
                        bReturn1 = CorrectMLG005(lWhatSup, sWhatV, lWhatTran1)
                        'Correct MLG005T
                        bReturn1 = CorrectMLG005T(lWhatSup, sWhatV, lWhatTran1)
                    End If
                End If


                i = i + 1
            Loop

            ' True even if individual vouchers failed. Per-row results do not stop the loop.
            Step2 = True

Step2_Error:


        Catch Err

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Returns Vatpercent, or Vatpercent2 whenever Vatdate2 is set. The date itself is not
    ''' compared. No row or an error gives 0.
    ''' </summary>
    Private Function ReturnVATActual(ByVal sWhat As String) As Double

        Dim sSQL As String, dVATUsed As Double
        Dim Err As Exception

        Try
            ' Vatcat is concatenated without quotes, so the category must be numeric text.
            sSQL = "SELECT * FROM MLG004 WHERE " & _
                    "Vatcat = " & sWhat

            rsV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            dVATUsed = 0

            If rsV.Count > 0 Then
                dVATUsed = g_DataFunctions.GetValue(Format(rsV(0).Item("Vatpercent").ToString, ""), False)
                ' Example: Vatpercent 15, Vatpercent2 20 and Vatdate2 filled gives 20.
                If Not IsDBNull(rsV(0).Item("Vatdate2")) Then
                    dVATUsed = g_DataFunctions.GetValue(Format(rsV(0).Item("Vatpercent2").ToString, ""), False)
                End If
            End If

            ReturnVATActual = dVATUsed

        Catch Err

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Same correction as CorrectMLG005, applied to MLG005T with the same twin-line and sequence
    ''' rules.
    ''' </summary>
    Private Function CorrectMLG005T(ByVal lWhatSup As Long, _
                                        ByVal sWhatV As String, _
                                        ByVal lWhatTran1 As Long) As Boolean
        Dim bCheckSeq As Boolean

        Dim bResult As Boolean
        Dim rs3 As DataView
        Dim dVatUsed As Double
        Dim lCount As Integer
        Dim lCurSeq As Long, lWhatSeq As Long, lNextSeq As Long

        Dim sStemp As String
        Dim sSQL As String
        Dim sWhatCat As String

        Dim ex As Exception

        Try
            bCheckSeq = False

            ' Bkgvoucher1 is matched as text here. The UPDATEs match Bkgvoucher as a number.
            sStemp = "SELECT MLG005T.* " & _
                    "From MLG005T " & _
                    "Where (((MLG005T.BkgTranNr) = " & lWhatTran1 & ") And " & _
                    "((MLG005T.Bkgvoucher1) = '" & Replace(sWhatV, "'", "''") & "')) " & _
                    "ORDER BY MLG005T.Bkgvouchseq;"

            rs3 = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

            If rs3.Count > 0 Then

                lCount = 0
                lCurSeq = Val(rs3(lCount).Item("Bkgvouchseq").ToString)

                Do While lCount < rs3.Count

                    'Ignore those transactions that have no VAT sequence attched to them
                    lNextSeq = Val(rs3(lCount).Item("Bkgvouseqvat").ToString)
                    If lNextSeq <> 0 Then
                        'Check to see if the transaction line has a VAT sequence entered
                        'If so, run Check Sub to find out if it is a G/L Coding account that has
                        'Dated Vat or Normal VAT
                        'Dated VAT will always return a False from the Sub CheckSeq
                        If bCheckSeq Then
                            'We are looking for the second twin line to post this coding line to
                            lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 2)
                        Else
                            'We are looking for the first twin line to post this coding line to
                            lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 1)
                            'If used dated VAT twin lines then check all sequences as MLK005 default
                            'is normal VAT twin line (thus lWhatSeq will reutrn as 0), not dated VAT
                            If lWhatSeq <= 0 Then
                                lWhatSeq = CheckIfSeq(lWhatSup, sWhatV, 2)
                            End If
                            ' From here on, every coding line of this voucher uses Kreotherseq.
                            bCheckSeq = True
                        End If

                        sStemp = "SELECT * FROM MLK005 WHERE " & _
                                "Kresupnum = " & lWhatSup & " And " & _
                                "Krevoucher = '" & Replace(sWhatV, "'", "''") & "' And " & _
                                "Krevouchseq = " & lWhatSeq

                        rsK = BLLDF.ExecuteDataTable(1, sStemp).DefaultView

                        ' If no MLK005 line has that sequence, this line and its twin stay
                        ' unchanged.
                        If rsK.Count > 0 Then

                            sWhatCat = Format(rsK(0).Item("Krevatcat").ToString, "")
                            dVatUsed = ReturnVATActual(sWhatCat)

                            sSQL = "UPDATE MLG005T Set "
                            sSQL = sSQL & "BkgamountCredit = " & g_DataFunctionsDB.ReturnRoundedNum1(Val(rsK(0).Item("Kreamount1").ToString) - Val(rsK(0).Item("Krevatamount1").ToString), CompanyFormat1, DecimalDigits1, False) & ", "
                            sSQL = sSQL & "BkgVATBase = " & Val(rsK(0).Item("Krevatamount1").ToString) & ", "
                            sSQL = sSQL & "BkgVatPercent = " & Val(rsK(0).Item("Krevatp").ToString) & ", "
                            sSQL = sSQL & "BkgVATpUsed = " & dVatUsed & " "
                            sSQL = sSQL & "WHERE "
                            sSQL = sSQL & "BkgTranNr = " & lWhatTran1 & " AND "
                            sSQL = sSQL & "Bkgvoucher = " & Val(rs3(lCount).Item("Bkgvoucher").ToString) & " AND "
                            sSQL = sSQL & "Bkgvouchseq = " & Val(rs3(lCount).Item("Bkgvouchseq").ToString) & " "

                            BLLDF.ExecuteSQL(1, sSQL)
                            bResult = True

                            If Err.Number <> 0 Then
                                bResult = False
                            End If

                            If bResult = True Then
                                'Now do the VAT twin line
                                rs3.RowFilter = ""
                                ' The filter narrows the view to the twin row, so rs3(0) below
                                ' refers to the twin.
                                rs3.RowFilter = "Bkgvouchseq = " & lNextSeq
                                If rs3.Count > 0 Then
                                    sSQL = "UPDATE MLG005T Set "
                                    sSQL = sSQL & "BkgamountCredit = " & Val(rsK(0).Item("Krevatamount1").ToString) & ", "
                                    sSQL = sSQL & "BkgVATBase = " & Val(rsK(0).Item("Kreamount1").ToString) & ", "
                                    sSQL = sSQL & "BkgVatPercent = " & Val(rsK(0).Item("Krevatp").ToString) & ", "
                                    sSQL = sSQL & "BkgVATpUsed = " & dVatUsed & " "
                                    sSQL = sSQL & "WHERE "
                                    sSQL = sSQL & "BkgTranNr = " & lWhatTran1 & " AND "
                                    sSQL = sSQL & "Bkgvoucher = " & Val(rs3(0).Item("Bkgvoucher").ToString) & " AND "
                                    sSQL = sSQL & "Bkgvouchseq = " & lNextSeq & " "

                                    BLLDF.ExecuteSQL(1, sSQL)

                                End If
                                ' Cleared so that lCount again indexes the full ordered view.
                                rs3.RowFilter = ""
                            End If

                        End If

                    End If

                    lCount = lCount + 1

                Loop


            End If

            ' True also when no line matched. Only an exception returns False.
            CorrectMLG005T = True
            Exit Function

        Catch ex

            Exit Function

        End Try

    End Function

End Class
