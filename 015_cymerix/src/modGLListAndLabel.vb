''' <summary>
''' Fills two shared tables: a fixed pairing of company-detail names in CompanyVarsGL1, and one
''' vVATStatement entry per distinct VAT ID read from the VAT_ID_swiss table. Both routines drop any
''' exception, leaving the arrays as far as they got.
''' </summary>
Module modGLListAndLabel

    ''' <summary>
    ''' Index 0 of both dimensions stays unused; for rows 1 to 10, columns 1 and 2 hold the two
    ''' paired names of one entry.
    ''' </summary>
    Public Sub LoadCompanyArraysGL()
        Try
            ' Load arrays
            ReDim CompanyVarsGL1(globalVarsGL.COMPANY_VARS, 2)

            CompanyVarsGL1(1, 1) = "Co_Name"
            CompanyVarsGL1(2, 1) = "Co_Add_1"
            CompanyVarsGL1(3, 1) = "Co_Add_2"
            CompanyVarsGL1(4, 1) = "Co_Add_3"
            CompanyVarsGL1(5, 1) = "Co_Add_4"
            CompanyVarsGL1(6, 1) = "Co_Zip_Code"
            CompanyVarsGL1(7, 1) = "Co_Place"
            CompanyVarsGL1(8, 1) = "Co_Country"
            CompanyVarsGL1(9, 1) = "Co_Phone"
            CompanyVarsGL1(10, 1) = "Co_Fax"

            CompanyVarsGL1(1, 2) = "Cpyname"
            CompanyVarsGL1(2, 2) = "Cpyaddr1"
            CompanyVarsGL1(3, 2) = "Cpyaddr2"
            CompanyVarsGL1(4, 2) = "Cpyaddr3"
            CompanyVarsGL1(5, 2) = "Cpyaddr4"
            CompanyVarsGL1(6, 2) = "Cpyzipc"
            CompanyVarsGL1(7, 2) = "Cpyplace"
            CompanyVarsGL1(8, 2) = "Cpycount"
            CompanyVarsGL1(9, 2) = "Cpyphone"
            CompanyVarsGL1(10, 2) = "Cpyfax"

        Catch ex As Exception

        End Try
    End Sub


    ' VAT Statement


    Public Sub LoadVATStatementVariables()
        Dim sVATId As String = String.Empty
        Dim dtVATID As New DataView()
        Try
            Dim nCount As Short = 0, nCount1 As Short = 0
            Dim sSQL As String
            Dim sVATIDTemp As String
            ' Both branches run the same query, differing only in the brackets around the table
            ' name.
            If g_nDatabaseType = 0 Then
                sSQL = "SELECT * FROM VAT_ID_swiss ORDER BY VAT_ID"
                dtVATID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            Else
                sSQL = "SELECT * FROM [VAT_ID_swiss] ORDER BY VAT_ID"
                dtVATID = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            End If
            ' With no rows, vVATStatement keeps its previous contents.
            If dtVATID.Count <> 0 Then
                vVATStatement = Nothing
                ReDim vVATStatement(globalVarsGL.NUM_VATID_VARS - 1)

                For nCount = 0 To CShort(dtVATID.Count - 1)
                    sVATIDTemp = sVATId
                    sVATId = Format(dtVATID.Item(nCount).Item("VAT_ID").ToString, "{0}")
                    ' Rows arrive ordered by VAT_ID, so repeats are adjacent and only the first of
                    ' each run is stored: IDs 1, 1, 2 give VAT_ID_1 and VAT_ID_2 in slots 0 and 1.
                    ' More distinct IDs than NUM_VATID_VARS overrun the array and end the loop
                    ' through the catch.
                    If sVATIDTemp <> sVATId Then

                        vVATStatement(nCount1).Field = "VAT_ID_" & dtVATID.Item(nCount).Item("VAT_ID").ToString
                        vVATStatement(nCount1).Value = CStr(dtVATID.Item(nCount).Item("VAT_ID"))
                        nCount1 += 1S
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub


End Module
