' Drives filtering for the ledger recording screen and builds database queries that combine ledger
' rows. MainFilters loads criteria into the shared g_GLDataFunctions object according to an index,
' then reloads frmRecording through ShowData. CreateTableMLG005wT produces a union of MLG005T and
' MLG005 rows. On database type 1 it passes a fixed column list to a stored procedure. On other
' types it reads the column list from MLG005 and creates three procedures. ViewExists looks up a
' view by name in an ADOX catalog. Exceptions in all three methods are caught and ignored.
Imports System.Data.Common
Imports fennoNex

Module modGLShowFunctions

#Region "GL Filters settings"

    ''' <summary>
    ''' Index 0 runs a quick text search, 3 a field-by-field range search, and 2 the filter dialog.
    ''' Any other value does nothing.
    ''' </summary>
    Public Sub MainFilters(ByVal index As Short)
        Try

            Select Case index
                Case 0 'search
                    g_GLDataFunctions.ClearValues()
                    g_GLDataFunctions.BookText0 = frmRecording.txtSearch.Text
                    ' The single search box fills both BookText0 and BookText1, following the 0/1
                    ' pairing used by the range search below.
                    g_GLDataFunctions.BookText1 = frmRecording.txtSearch.Text

                    frmRecording.ShowData()

                Case 3 'deep search
                    ' When chk0 is ticked, the range fields are not read, and ShowData runs with
                    ' whatever criteria g_GLDataFunctions already holds.
                    If frmRecording.chk0.Checked Then
                        frmRecording.ShowData()
                    Else
                        g_GLDataFunctions.ClearValues()
                        ' Each criterion takes its 0 value from one control and its 1 value from
                        ' the next one. For example, txtS0 and txtS1 give the voucher numbers, and
                        ' txtS2 and txtS3 give the debit accounts.
                        g_GLDataFunctions.VouchNr0 = F.GVal(frmRecording.txtS0.Text.ToString)
                        g_GLDataFunctions.DebitAcct0 = frmRecording.txtS2.Text
                        g_GLDataFunctions.CreditAcct0 = frmRecording.txtS4.Text
                        g_GLDataFunctions.TranNr0 = F.GVal(frmRecording.txtS6.Text)

                        ' A date is copied only when IsDate accepts the masked text. A blank or
                        ' half-typed mask leaves the value that ClearValues set.
                        If IsDate(frmRecording.mskS0.Text) = True Then
                            g_GLDataFunctions.BookDate0 = frmRecording.mskS0.Text
                        End If
                        If IsDate(frmRecording.mskS2.Text) = True Then
                            g_GLDataFunctions.VouchDate0 = frmRecording.mskS2.Text
                        End If
                        g_GLDataFunctions.BookText0 = frmRecording.txtS8.Text


                        g_GLDataFunctions.VouchNr1 = F.GVal(frmRecording.txtS1.Text)
                        g_GLDataFunctions.DebitAcct1 = frmRecording.txtS3.Text
                        g_GLDataFunctions.CreditAcct1 = frmRecording.txtS5.Text
                        g_GLDataFunctions.TranNr1 = F.GVal(frmRecording.txtS7.Text)
                        If IsDate(frmRecording.mskS1.Text) = True Then
                            g_GLDataFunctions.BookDate1 = frmRecording.mskS1.Text
                        End If
                        If IsDate(frmRecording.mskS3.Text) = True Then
                            g_GLDataFunctions.VouchDate1 = frmRecording.mskS3.Text
                        End If
                        g_GLDataFunctions.BookText1 = frmRecording.txtS9.Text

                        frmRecording.ShowData()
                    End If

                Case 2 'filter change
                    ' g_RecFilter is set True before the dialog opens. The grid reloads only if
                    ' the dialog has set it back to False.
                    globalVarsGL.g_RecFilter = True
                    globalVarsGL.nApplyMode = 2
                    globalVarsGL.g_nFilterMode = 0 'GL MainFilter
                    frmApplyFilter.ShowDialog()
                    ' Dispose is needed after ShowDialog because closing a modal form does not
                    ' dispose it.
                    frmApplyFilter.Dispose()
                    If globalVarsGL.g_RecFilter = False Then
                        frmRecording.ShowData()
                    End If

            End Select

        Catch ex As Exception

        End Try
    End Sub

    Public Sub CreateTableMLG005wT()
        Dim param As DbParameter()
        Dim rsTmp As DataView
        Dim WhatCatalog As ADOX.Catalog
        Dim nCnt As Integer, nFieldsCount As Integer
        Dim dbCompanyHelper As DbCompanyHelperDA
        Dim StrSQLCommand2 As String = String.Empty

        WhatCatalog = New ADOX.Catalog
        dbCompanyHelper = New DbCompanyHelperDA
        rsTmp = New DataView
        Dim cName As String, StrSQLCommand As String, logicName As String, m_cnSQL As String
        Dim dbHelper As DbCompanyHelperDA
        Dim bExists As Boolean
        Try
            m_cnSQL = dbCompanyHelper.ConnectionString

            Select Case g_nDatabaseType
                Case 1 ' SQL
                    ''Create the MLG005wT
                    dbHelper = New DbCompanyHelperDA

                    ' The columns are sent as one bracketed, comma-separated string. The
                    ' GL_CreateMLG005wT procedure receives them as @FieldNames_VC.
                    logicName = "[Bkgacctnum], [BkgacctnumOpp], [BkgamountCredit], [BkgamountDebit], [BkgCC], [BkgCO], [Bkgentrydate], [BkgExchRate], [BkgFCAmount], " & _
                                "[BkgFCCode], [BkgOrigin], [BkgText], [Bkgtext1], [BkgTranNr], [BkgVATBase], [BkgVatCode], [BkgVATFixed], [BkgVATIncl], [BkgVATPaid], " & _
                                "[BkgVATPaidDate], [BkgVATPercent], [BkgVATpUsed], [Bkgvoucher], [Bkgvoucher1], [Bkgvouchergr], [Bkgvouchseq], " & _
                                "[Bkgvoudate], [Bkgvouseqvat], [Date Entered], [Date Updated], [Entered By], [ICCode], [Updated By], [TFlag]"

                    ' ReDim Preserve on the still-empty array gives it one slot for the single
                    ' parameter.
                    ReDim Preserve param(0)
                    param(0) = dbHelper.CreateParameter("@FieldNames_VC", DbType.String, logicName)
                    BLLDF.ExecuteStoredProcedureData(1, "GL_CreateMLG005wT", param)

                Case Else

                    ' Only the column schema is needed here, so one row is enough. Each column's
                    ' Caption is used as its name.
                    StrSQLCommand = "SELECT TOP 1 * FROM MLG005"
                    rsTmp = BLLDF.ExecuteDataTable(1, StrSQLCommand).DefaultView
                    nFieldsCount = rsTmp.Table.Columns.Count
                    For nCnt = 0 To nFieldsCount - 1
                        logicName = "[" & rsTmp.Table.Columns.Item(nCnt).Caption & "]"
                        ' A separator goes before every name except the first. With columns A, B
                        ' and C the result is "[A], [B], [C]".
                        If Len(StrSQLCommand2) > 0 Then StrSQLCommand2 = StrSQLCommand2 & ", "
                        StrSQLCommand2 = StrSQLCommand2 & logicName

                    Next nCnt

                    ' Any table already named QMLG005 is dropped before a procedure with that name
                    ' is created.
                    If BLLDF.TableExists(1, "QMLG005") = True Then
                        BLLDF.DeleteTable(1, "QMLG005")
                    End If

                    cName = "QMLG005"
                    StrSQLCommand = "SELECT " & StrSQLCommand2 & " FROM MLG005;"
                    bExists = BLLDF.StoredProExists(1, cName)
                    ' The procedure is created only when it is missing. An existing QMLG005 keeps
                    ' its column list even if MLG005 has changed since.
                    If bExists = False Then
                        StrSQLCommand = "CREATE PROC " & cName & " AS " & StrSQLCommand & " "
                        BLLDF.ExecuteSQL(1, StrSQLCommand)
                    Else
                    End If

                    If BLLDF.TableExists(1, "QMLG005T") = True Then
                        BLLDF.DeleteTable(1, "QMLG005T")
                    End If

                    cName = "QMLG005T"
                    ' MLG005T is read with the column list taken from MLG005, so both procedures
                    ' return the same columns in the same order.
                    StrSQLCommand = "SELECT " & StrSQLCommand2 & " FROM MLG005T;"
                    bExists = BLLDF.StoredProExists(1, cName)
                    If bExists = False Then
                        StrSQLCommand = "CREATE PROC " & cName & " AS " & StrSQLCommand & " "
                        BLLDF.ExecuteSQL(1, StrSQLCommand)
                    Else
                    End If

                    cName = "QMLG005wT"
                    ' UNION ALL relies on that matching column order, and it keeps rows that
                    ' appear in both sources.
                    StrSQLCommand = "SELECT QMLG005T.* FROM QMLG005T UNION ALL SELECT QMLG005.* FROM QMLG005;"
                    bExists = BLLDF.StoredProExists(1, cName)
                    If bExists = False Then
                        StrSQLCommand = "CREATE PROC " & cName & " AS " & StrSQLCommand & " "
                        BLLDF.ExecuteSQL(1, StrSQLCommand)
                    Else
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Public Function ViewExists(ByVal catWhat As ADOX.Catalog, _
           ByVal sWhatvu As String) As Boolean

        Try
            'If the View exists, this will not error and count will be >0
            catWhat.Views.Refresh()

            Dim Catvue As ADOX.View
            ' The result stays False unless some view's name equals sWhatvu. The loop stops at the
            ' first match.
            For Each Catvue In catWhat.Views
                If Catvue.Name = sWhatvu Then
                    If Err.Number = 0 Then
                        ViewExists = True
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

#End Region

End Module
