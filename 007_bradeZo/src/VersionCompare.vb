Option Strict Off
Option Explicit On

''' <summary>
''' The version gate shared by the structure updates of ctsAR, ctsSalary, ctsService, ctsStocks and
''' welvanixWebPanel.
''' </summary>
Friend Module VersionCompare

    ''' <summary>
    ''' True when the old version is below the current one. The first three dot-separated parts are
    ''' compared in order, and the first part that differs decides: old "2.1.44" against current
    ''' "2.1.45" gives 44 &lt; 45, and old "2.9.50" against current "3.0.1" gives 2 &lt; 3. Val
    ''' reads each part's leading number. If either version has fewer than three parts, the old
    ''' version counts as 0 against the last current part read, so any value above 0 there gives True.
    ''' </summary>
    Friend Function OldVersionIsLower(ByVal sOldVersion As String, ByVal sCurVersion As String) As Boolean
        Dim vCurVer As String()
        Dim vOldVer As String()
        Dim nOldVer As Integer
        Dim nCurVer As Integer

        Try
            vCurVer = Split(sCurVersion, ".")
            vOldVer = Split(sOldVersion, ".")
            For i As Integer = 0 To 2
                nCurVer = Val(vCurVer(i).ToString)
                nOldVer = Val(vOldVer(i).ToString)
                If nOldVer <> nCurVer Then Exit For
            Next
        Catch ex As Exception
            nOldVer = 0
        End Try

        Return nOldVer < nCurVer
    End Function

End Module
