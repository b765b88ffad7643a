Public Class frmPassword

    Public m_sTable As String

  Private Sub frmPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ShowLabels(Me)
    Catch ex As Exception

    End Try
  End Sub

  Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
    Try
      Select Case CShort(F.Right(CType(sender, System.Windows.Forms.Button).Name.ToString, 1))
        Case 0  ' -- Cancel
          itemPanel(False)


          Me.Close()
        Case 1  ' -- OK
          If ValidatePassword() Then
            '4/13/09
            Select Case m_sTable
              Case "Salary Password"
              Case "AR_Password"

              Case "AP_Password"

              Case "GL_Password"
                GLNavigationButtons("cmd70", False)
            End Select
            itemPanel(True)
            Me.Close()
          End If
      End Select
    Catch ex As Exception

    End Try
  End Sub

  Private Function ValidatePassword() As Boolean
    Dim bResult As Boolean
    Dim oRange As DataView = New DataView
    Dim sString As String
    Dim sPassword As String
    Dim sEncrypt As String
    Try
      bResult = FindADORecord(0, 0, oRange, m_sTable, "Cpynumber", _
                              CStr(globalvars.g_lSelectedCompanyNr), "", False)
      If bResult Then
        sPassword = oRange(0)("Password").ToString
        sEncrypt = GetPassChars(UCase(txt1.Text), True)
        If sEncrypt <> sPassword Then
          sString = g_Messages.ShowMessage(42)
          MsgBox(sString)
        Else
          ValidatePassword = True
        End If
      End If

    Catch ex As Exception
      MsgBox(ex.Message)

    End Try
  End Function

  Private Sub txt1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
    Try
      cmd1.Enabled = True
    Catch ex As Exception

    End Try
  End Sub

  Public Sub itemPanel(ByVal bFlag As Boolean)
    Try
      frmMain.Itm7.Enabled = bFlag
      frmMain.Itm8.Enabled = bFlag
      frmMain.Itm9.Enabled = bFlag

    Catch ex As Exception

    End Try
  End Sub


  'Mar 25, 2005  - GetPassChars function taken out of commoncode

  ' -- return CHR # for each character in password string, it is then concatenated for
  ' -- the final string.
  ' -- This function will be called twice.  First time passing in the entered password
  ' -- value for encryption and on FALSE function will be called with the encrypted
  ' -- value which must be converted back to normal char values
  Public Function GetPassChars(ByVal sWhatChar As String, ByVal bFlag As Boolean) As String

    Dim sChrs As String = String.Empty
    Dim sTemp As String = String.Empty
    Dim n As Integer
    Dim nLen As Integer
    Dim i As Integer
    Dim nNewLen As Integer

    Try
      For n = 1 To Len(sWhatChar)
        ' -- build string of all chars converted to HEX
        ' DE243 HEX can return a character and this march the CHR back and forth. pad 2 char.
        sChrs = sChrs & F.Right("00" & Hex(Asc(Mid(sWhatChar, n, 1))), 2)
      Next

      'Make a longer string -- Add ALT?
      If bFlag Then
        nLen = Len(sChrs) \ 2
        For i = 1 To nLen
          sTemp = sTemp & Mid(sChrs, i, 1) & Mid(sChrs, Len(sChrs) - i + 1, 1)
        Next
      Else
        nNewLen = Len(sChrs)
        For i = 1 To nNewLen Step 2
          sTemp = sTemp & Mid(sChrs, i, 1)
        Next i

        For i = Len(sChrs) To 1 Step -2
          sTemp = sTemp & Mid(sChrs, i, 1)
        Next i
      End If
      sChrs = ""
      nNewLen = Len(sTemp) \ 2
      For i = 1 To nNewLen
        ' DE243 - ALT for Ampersand does not display correctly in password form.
        ' old code val(ocx.string.dll)
        ' should have returned a CHR() for each byte but returned the & sCHrs += The AMPERSAND ASCII for 'B' is 'Char(66)'
        sChrs = sChrs & Chr(CInt(Val("&H" & Mid(sTemp, (i * 2) - 1, 2))))
      Next

    Catch ex As Exception

    End Try
    GetPassChars = sChrs
  End Function

End Class
