' Applies settings fixes for the GL area, and only when g_nDatabaseType is 1. It sets GLTREE and
' GLTNEW to "1" when the stored GLVR2 value is at or below a threshold, then checks GLR01. Any
' exception is swallowed silently.
Option Compare Text
Option Strict Off
Option Explicit On
Module modGLCTS
	Public Sub GLCTS_SQL()

        Dim bRet As Boolean

        Try


            If g_nDatabaseType = 1 Then

                Dim sOutput As String = g_DataFunctionsDB.GetCTF("GLVR2", "")
                ' This is a text comparison, not a numeric one; with zero-padded fields,
                ' "0005.0000.0035" passes but "0005.0001.0000" does not.
                If sOutput <= "0005.0000.0036" Then
                    bRet = g_DataFunctionsDB.SaveCTF("GLTREE", "1")
                    bRet = g_DataFunctionsDB.SaveCTF("GLTNEW", "1")
                End If
                checkMLCTF()


            End If

        Catch excep As Exception

        End Try

    End Sub


    Private Sub checkMLCTF()

        Try
            If BLLDF.TableExists(1, "MLCTF") Then
                Dim ret As String = g_DataFunctionsDB.GetCTF("GLR01", "1")
                If ret <> "BALANCE.RPT" Then
                    g_DataFunctionsDB.SaveCTF("GLR01", "BALANCE.RPT")
                End If
            End If
        Catch excep As Exception

        End Try

    End Sub

End Module
