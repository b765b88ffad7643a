' Keeps a language-file flag and path for the rest of this partial class, both set once when the
' object is built.
Partial Public Class Messages
    Private c_INI As New fenmeTia.INIManager()
    Private c_bLngFileOK As Boolean
    Private c_Messlang As String
    Const nBase As Integer = 1000
    Const nBase2 As Integer = 2000
    Const nBase3 As Integer = 3000

    ''' <summary>
    ''' Only stores its arguments; nothing here checks or reads the file.
    ''' </summary>
    Public Sub New(ByVal bLangFileOK As Boolean, ByVal sMessLngFile As String)
        c_bLngFileOK = bLangFileOK
        c_Messlang = sMessLngFile
    End Sub

End Class
