' Books the year end through the SQL routine when the global database type is 1, or the Access
' routine otherwise, and returns that routine's result.
Option Compare Text

Imports DevComponents.DotNetBar.Controls
Imports mivelor

Partial Module modGLFunctions1

    Function BookYearEnd() As Boolean


        Dim nAns As Boolean

        On Error GoTo Err_clsGLFunctions

        Select Case g_nDatabaseType

            Case 1
                nAns = BookYearEnd_SQL()
            Case Else
                nAns = BookYearEnd_Access()

        End Select



        BookYearEnd = nAns
        Exit Function

' A runtime error exits without assigning the result, so the function returns False.
Err_clsGLFunctions:
        Exit Function
    End Function

End Module
