' Fills form labels from stored text, tells whether a company's currency can still be changed, and
' runs the country-code and currency pickers as modal dialogs. Label text comes from the database
' lookup first. The profile file is used only when that lookup gives nothing. Both picker
' functions follow the same steps: set up the shared form instance, show it modally, read its
' sSelectedCode, then dispose it. Every routine swallows exceptions, so a failure yields an empty
' string, False or a partly filled form.
Imports AdmFunctions.modDeclares
Imports CCCOClass.modDeclares
Imports ixleNia.modDeclares
Imports fenmeTia.modDeclares
Imports vallaTro.modDeclares
Imports calsaVel.modDeclares
Imports quanoNex.modDeclares
Imports landeTia.modDeclares
Imports zalnoRex.modDeclares
Imports fennoNex.modDeclares
Imports zenraRo.modDeclares
Imports priveNor.modDeclares
Imports melraNo.modDeclares
Module modAdmLanguage_Routines

    ''' <summary>
    ''' Refilled on each CheckCurrencyFixed call with the four table names that are scanned for
    ''' rows.
    ''' </summary>
    Private sTableNames() As String
    Public globalvarsAdm As New AdmFunctions.AdmGlobalVars
    ''' <summary>
    ''' Writes label text for keys L&lt;nStart&gt; through L&lt;nStart+NumLabs-1&gt; into the
    ''' GroupBox controls named lbl plus (key number + 59). For example, nStart=1 and NumLabs=3 fill
    ''' lbl60 to lbl62 from L1 to L3. Any exception, such as obj not being a GroupBox or a missing
    ''' control, silently ends the loop and leaves the later labels unchanged.
    ''' </summary>
    Public Sub GetLabels1(ByVal AppName As String, ByVal NumLabs As Integer, ByVal obj As Control, ByVal nStart As Integer)

        Dim sDefLab As String
        Dim sLabTxt As String
        Dim nCount As Integer
        Try

            For nCount = nStart To NumLabs + nStart - 1

                sDefLab = Space(256)
                sLabTxt = "L" & Format(nCount, "")

                sDefLab = g_DataFunctionsDB.GetLabel5(globalvars.g_lCompanyNr, AppName, sLabTxt)

                If Len(sDefLab) > 0 Then
                    ' + binds tighter than &, so the number is added before concatenation: nCount
                    ' 5 gives "lbl64".
                    CType(obj, GroupBox).Controls("lbl" & nCount + 59).Text = sDefLab
                Else
                    sDefLab = Space(256)
                    ' The profile value is consulted only when the database returned an empty
                    ' string. An empty profile value leaves the label as it was.
                    sDefLab = profile.ReadProfileString(AppName, sLabTxt, globalvars.g_sProfileName)
                    If F.Length(sDefLab) > 0 Then CType(obj, GroupBox).Controls("lbl" & nCount + 59).Text = sDefLab
                End If

            Next nCount

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns True when the company exists in MLB001 and at least one of the four tables exists
    ''' and holds any row. The scan stops at the first such table. A missing company leaves currency
    ''' empty, so the result is False. Exceptions also give False.
    ''' </summary>
    Public Function CheckCurrencyFixed() As Boolean

        Dim bUsed As Boolean
        Dim cursor As DataView
        Dim bFound As Boolean

        Dim Base As String
        Dim currency As String = String.Empty
        Dim sSql As String
        Dim nCount As Integer
        Dim DVcheck As DataView

        Try
            ReDim sTableNames(3)
            sTableNames(0) = "MLD005"
            sTableNames(1) = "MLK005"
            sTableNames(2) = "MLG005T"
            sTableNames(3) = "MLG005"

            cursor = New DataView
            bFound = FindADORecord(0, 0, cursor, "MLB001", "Cpynum", CStr(globalvars.g_lCompanyNr))
            If bFound Then
                Base = Format(cursor(0)("Cpymdb").ToString(), "")
                currency = Format(cursor(0)("Cpycurr").ToString(), "")

                'currency used check in MLG005 or MLG006.....
                For nCount = 0 To 3
                    If BLLDF.TableExists(1, sTableNames(nCount)) Then
                        DVcheck = New DataView
                        If g_nDatabaseType = 0 Then
                            sSql = "SELECT  [" & sTableNames(nCount) & "].* FROM [" & sTableNames(nCount) & "]"
                        Else
                            sSql = "SELECT  [" & sTableNames(nCount) & "].* FROM [" & sTableNames(nCount) & "]"
                        End If
                        ' The whole table is loaded only to test whether its row count is above
                        ' zero.
                        DVcheck = BLLDF.ExecuteDataTable(1, sSql).DefaultView
                        bUsed = (DVcheck.Count > 0)
                        If bUsed Then Exit For
                    End If
                Next
            Else
                bUsed = Not (currency = "")
            End If

            CheckCurrencyFixed = bUsed
        Catch ex As Exception

        End Try
    End Function

    Public Function OpenCountryCodes(ByVal nForm As Integer, ByVal sEntry As String) As String

        OpenCountryCodes = ""
        Try

            frmCountry.lblSource.Text = nForm
            frmCountry.lblLocation.Text = 7
            frmCountry.lblLocation.Tag = CStr(0)
            ' nForm 0 shows cmd1 to cmd3 and hides cmd6. Any positive nForm does the reverse.
            frmCountry.cmd1.Visible = (nForm = 0)
            frmCountry.cmd2.Visible = (nForm = 0)
            frmCountry.cmd3.Visible = (nForm = 0)
            frmCountry.cmd6.Visible = nForm > 0

            frmCountry.chkOption.Tag = sEntry
            frmCountry.chkOption.Checked = True
            ' sEntry preselects the code, so if the dialog leaves sSelectedCode untouched, the
            ' same value comes back.
            frmCountry.sSelectedCode = sEntry

            frmCountry.ShowData()
            frmCountry.ShowDialog()

            ' The selection must be read before the Dispose call below.
            OpenCountryCodes = frmCountry.sSelectedCode

            frmCountry.Dispose()

        Catch ex As Exception

        End Try

    End Function

    Public Function OpenCurrencies(ByVal nForm As Integer, ByVal sEntry As String) As String

        OpenCurrencies = ""
        Try

            frmCurrencies.lblSource.Text = nForm
            ' Button sets differ from the country picker: nForm 0 shows cmd2, cmd3 and cmd6, and a
            ' positive nForm shows only cmd1.
            frmCurrencies.cmd2.Visible = (nForm = 0)
            frmCurrencies.cmd3.Visible = (nForm = 0)
            frmCurrencies.cmd6.Visible = (nForm = 0)
            frmCurrencies.cmd1.Visible = nForm > 0
            frmCurrencies.chkOption.Tag = sEntry
            frmCurrencies.chkOption.Checked = True
            frmCurrencies.sSelectedCode = sEntry

            frmCurrencies.ShowData()
            frmCurrencies.ShowDialog()

            ' An empty selection keeps the empty string set at the start.
            If Len(frmCurrencies.sSelectedCode) > 0 Then OpenCurrencies = frmCurrencies.sSelectedCode

            frmCurrencies.Dispose()

        Catch ex As Exception

        End Try
    End Function

End Module
