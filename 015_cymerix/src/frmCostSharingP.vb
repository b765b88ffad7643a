' Dialog that edits one numeric value: the caller sets DateValue, shows the form, then reads
' DateValue after it closes. OK stores the value taken from the text, while Exit stores 0, so 0
' tells the caller nothing was chosen.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class frmCostSharingP
	Dim m_dtSelected As Double
	Public Property DateValue() As Double
		Get
			DateValue = m_dtSelected
		End Get
		Set(ByVal Value As Double)
			m_dtSelected = Value
			' Zero is not written to the box, so setting 0 leaves the existing text in place.
			If Value <> 0 Then txt0.Text = Value
		End Set
	End Property
	
	Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
		Dim iCmd As Short
		' The case is picked from the clicked button's name, letting cmd0 and cmd1 share this
		' handler.
		iCmd = F.GVal(sender.name)
		
		Try
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			Select Case iCmd
				Case 1 '---------------------OK/SAVE
					m_dtSelected = F.GVal(txt0.Text)
					Me.Close()
				Case 0 '----------------------EXIT
					m_dtSelected = 0
					Me.Close()
			End Select
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
		End Try
		
	End Sub
	
	Private Sub frmCostSharingP_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Try
			txt0.Focus()
			txt0.SelectionStart = 0
			' Selecting all the text lets the first keystroke replace the shown value.
			txt0.SelectionLength = Len(txt0.Text)
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub frmCostSharingP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			
			If globalvars.g_bLngFileOK = True Then ShowLabelsGL(Me)
			
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub txt0_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress
		Try
			' Control characters such as backspace (code 8), and every key when the box has no
			' Tag, skip the edit filter.
			If Len(txt0.Tag) <= 0 Or Asc(eventArgs.KeyChar) < 32 Then
				Exit Sub
			End If
			eventArgs.KeyChar = F.EditKeyPressControl(txt0, eventArgs.KeyChar)
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub txt0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt0.TextChanged
		Try
			' OK stays disabled while the box is empty.
			If txt0.Text <> "" Then cmd1.Enabled = True Else cmd1.Enabled = False
		Catch ex As Exception
		End Try
	End Sub
End Class
