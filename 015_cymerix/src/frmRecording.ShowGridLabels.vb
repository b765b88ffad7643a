' Replaces the header text of each visible grid column with text read from the language profile
' file, keyed by the form's Name and a column key. When m_index is 0 or 2, grd0 is relabelled
' through an index-to-key mapping; otherwise grd2 is relabelled by plain index. grd1 is relabelled
' last in every case.
Option Compare Text

Imports System.Windows.Forms.DataGridViewColumn
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

#Region " Procedures "
    Public Sub ShowGridLabels()
        Dim sHead As String = String.Empty
        Dim oCol As DataGridViewColumn
        Dim nCol As Short
        Try

            If m_index = 0 Or m_index = 2 Then

                For Each oCol In grd0.Columns

                    If Not oCol.Visible = True Then
                        GoTo skip
                    End If
                    nCol = oCol.Index


                    If m_index = 0 Then
                        If Not txtS10.Text = "" Then
                            ' Because + binds tighter than &, the sum is formed before
                            ' concatenation, so column 3 reads key grd0_col23 whenever txtS10
                            ' holds text.
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol + 20, globalVarsGL.g_sGLFrmLngFile)
                        ElseIf nCol = 8 Then
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol + 33, globalVarsGL.g_sGLFrmLngFile)
                        ElseIf nCol = 21 Or nCol = 22 Or nCol = 23 Then
                            ' Columns 21 to 23 are tested before the general nCol > 8 branch, so
                            ' column 22 reads grd0_col44 rather than grd0_col21.
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol + 22, globalVarsGL.g_sGLFrmLngFile)
                        ElseIf nCol > 8 Then
                            ' Column 8 reads grd0_col41, so later columns shift down one key; for
                            ' example, column 9 reads grd0_col8.
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol - 1, globalVarsGL.g_sGLFrmLngFile)
                        Else
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol, globalVarsGL.g_sGLFrmLngFile)
                        End If

                    ElseIf m_index = 2 Then
                        ' Column 6 gets no lookup and keeps its header, while column 2 reads
                        ' grd0_col37.
                        If Not nCol = 6 Then
                            sHead = profile.ReadProfileString(Name, "grd0_col" & nCol + 35, globalVarsGL.g_sGLFrmLngFile)
                        Else
                            sHead = ""
                        End If
                    End If

                    ' An empty lookup leaves the existing header text in place.
                    If Not sHead = "" Then
                        oCol.HeaderText = sHead
                    End If
skip:
                Next

            Else

                For Each oCol In grd2.Columns

                    If Not oCol.Visible = True Then
                        GoTo skip0
                    End If
                    nCol = oCol.Index

                    sHead = profile.ReadProfileString(Name, "grd2_col" & nCol, globalVarsGL.g_sGLFrmLngFile)

                    If Not sHead = "" Then
                        oCol.HeaderText = sHead
                    End If
skip0:
                Next

            End If

            ' Any exception ends relabelling silently, keeping the headers already set.
            For Each oCol In grd1.Columns

                If Not oCol.Visible = True Then
                    GoTo skip1
                End If
                nCol = oCol.Index

                sHead = profile.ReadProfileString(Name, "grd1_col" & nCol, globalVarsGL.g_sGLFrmLngFile)

                If Not sHead = "" Then
                    oCol.HeaderText = sHead
                End If
skip1:
            Next

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
