' Recomputes the Inactive flag of each category in MLICICategoriesP. Each category is first reset
' to active. The code then collects the attribute sets whose UsedOptions list names the category's
' number, and sets the category to -1 only when articles of those sets exist but none is
' eCommerce-enabled or not inactive. Exceptions are swallowed, so a failure leaves the flags
' partly updated.
Imports System.Data.SqlClient
Imports vallaTro.FileFunctionsBL
Imports fennoNex.DataBaseAccess
Imports vallaTro
Imports vallaTro.DatabaseFunctionBL

Partial Public Class ctsStocks
#Region "Declaration"

#End Region

#Region "Database Functions"

#Region "Set Categories to Inactive"

	Public Sub Set_Active_Inactive_Options()

		Try
			Dim s_Categories As New DataTable
			Dim s_sql As String
			Dim cAttributesetstring As String
			Dim s_Attributes As String
			Dim n, i_CatID As Integer
			Dim dt As DataTable
			Dim l_valid As Boolean
			Dim r_Articles As DataTable
			Dim active_artciels As DataTable

			Try
				s_sql = "SELECT [Nr], [Text], [MagentoText] "
				s_sql += "FROM [MLICICategoriesP] "
				s_sql += "ORDER BY [Nr] ASC "

				s_Categories = BLLDF.ExecuteDataTable(e_ConnectionString.casambi, s_sql)

				If s_Categories.Rows.Count > 0 Then
					For n = 0 To s_Categories.Rows.Count - 1

						' Val turns non-numeric text into 0.
						i_CatID = CInt(Val(s_Categories.Rows(n)("Nr").ToString))

						BLLDF.ExecuteSQL(e_ConnectionString.casambi, "UPDATE [MLICICategoriesP] SET [Inactive] = 0 WHERE [Nr] = " & i_CatID & " ")

						' LIKE is only a loose prefilter, so ID 1 also returns a set listing 12.
						dt = BLLDF.ExecuteDataTable(e_ConnectionString.casambi, "SELECT * FROM [MLIAttributeSet] WHERE [UsedOptions] LIKE '%" & i_CatID & "%' ")
						s_Attributes = String.Empty
						For Each dr As DataRow In dt.Rows
							' The brackets let the four checks match the ID as a whole
							' "*-*"-separated element: for "3*-*12", ID 12 matches "*-*12]" and ID
							' 1 matches nothing.
							cAttributesetstring = "[" & dr("UsedOptions").ToString & "]"
							l_valid = cAttributesetstring.Contains("[" & i_CatID & "*-*")
							l_valid = l_valid Or cAttributesetstring.Contains("*-*" & i_CatID & "*-*")
							l_valid = l_valid Or cAttributesetstring.Contains("*-*" & i_CatID & "]")
							l_valid = l_valid Or cAttributesetstring.Contains("[" & i_CatID & "]")
							If l_valid = True Then
								If s_Attributes.Trim <> "" Then s_Attributes += ","
								s_Attributes += dr("Nr").ToString
							End If
						Next

						' With no matching set, the category keeps the active flag from the reset.
						If s_Attributes.Trim <> "" Then
							Try
								r_Articles = BLLDF.ExecuteDataTable(e_ConnectionString.casambi, "SELECT TOP 1 [Artnum], [eCommerce], [Inactive] FROM [MLI001] WHERE [Artattributesetid] IN (" & s_Attributes & ") ")
								active_artciels = BLLDF.ExecuteDataTable(e_ConnectionString.casambi, "SELECT TOP 1 [Artnum], [eCommerce], [Inactive] FROM [MLI001] WHERE [Artattributesetid] IN (" & s_Attributes & ") AND (([eCommerce] <> 0 AND NOT [eCommerce] IS NULL) OR ([Inactive] = 0 OR [Inactive] IS NULL)) ")

								' Sets without any articles leave the category active.
								If r_Articles.Rows.Count > 0 AndAlso active_artciels.Rows.Count <= 0 Then
									BLLDF.ExecuteSQL(e_ConnectionString.casambi, "UPDATE [MLICICategoriesP] SET [Inactive] = -1 WHERE [Nr] = " & i_CatID & " ")
								End If
							Catch ex As Exception
							End Try
						End If
					Next
				End If

			Catch ex As Exception
			End Try

		Catch ex As Exception
		End Try
	End Sub

#End Region

#End Region

End Class
