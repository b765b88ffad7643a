' Clears the Open Forms table after the user confirms. RemoveOFTable asks with No as the default
' button and reports success only when RemoveOFTable1 returns -1. RemoveOFTable1 first checks that
' the company exists in MLB001, then issues a DELETE whose syntax depends on g_nDatabaseType.
Imports AdmFunctions.modDeclares
Imports CCCOClass.modDeclares
Imports ixleNia.modDeclares
Imports fenmeTia.modDeclares
Imports vallaTro.modDeclares
Imports calsaVel.modDeclares
Imports quanoNex.modDeclares
Imports fennoNex.modDeclares
Imports melraNo.modDeclares
Imports Microsoft.VisualBasic.FileIO.FileSystem

Module modAdmRoutines

    Public Sub RemoveOFTable()

        Dim response As Integer
        Dim bEOF As Boolean
        Dim lCompany As Long

        Try

            ' Set to True, so the confirmation in the first branch is the one shown.
            bEOF = True

            If bEOF Then
                lCompany = globalvars.g_lCompanyNr
                ' DefaultButton2 makes No the preselected answer, so pressing Enter deletes
                ' nothing.
                response = MsgBox(g_Messages.ShowMessage(globalvars.nBase3 + 213), _
                                    MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, globalvars.g_sAppTitle)
                Beep()
                If response = MsgBoxResult.Yes Then
                    response = RemoveOFTable1(lCompany)
                    ' Any other result, including 0 after a failure, shows no success message.
                    If response = -1 Then
                        Beep()
                        MsgBox(g_Messages.ShowMessage(globalvars.nBase3 + 214), MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    End If
                End If

            ElseIf bEOF Then
                response = MsgBox(g_Messages.ShowMessage(globalvars.nBase3 + 215), _
                                    MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, globalvars.g_sAppTitle)
                Beep()
                If response = MsgBoxResult.Yes Then
                    response = RemoveOFTable1(lCompany)
                    Beep()
                    If response = 1 Then MsgBox("Open Forms Tables successfully erased.", MsgBoxStyle.Information, globalvars.g_sAppTitle)
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 whether or not the company was found. Only an exception, which is reported in a
    ''' message box, gives 0.
    ''' </summary>
    Public Function RemoveOFTable1(ByVal lWhatCompany As Long) As Integer

        Dim Cursor As DataView
        Dim bFound As Boolean
        Dim sSql As String
        Dim sTitle As String = ""
        Dim sError As String = ""

        Try

            Cursor = New DataView
            bFound = FindADORecord(0, 0, Cursor, "MLB001", "Cpynum", CStr(lWhatCompany))
            If bFound Then
                ' Type 0 gets the DELETE * syntax. Other types get a dbo-qualified statement.
                If g_nDatabaseType = 0 Then
                    sSql = "DELETE * FROM [Open Forms]"
                Else
                    sSql = "DELETE FROM [dbo].[Open Forms]"
                End If

                ' The statement has no WHERE clause, so every row is removed, not only the given
                ' company's.
                BLLDF.ExecuteSQL(1, sSql)

            End If

            RemoveOFTable1 = -1

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, globalvars.g_sAppTitle)

        End Try

    End Function

End Module
