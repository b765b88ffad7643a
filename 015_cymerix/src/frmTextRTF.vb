Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing.Text
Imports System.Drawing
Public Class frmTextRTF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets this before the form is shown and reads it back after Save.
    ''' </summary>
    Public sText As String

    Private Sub frm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub frmTextRTF_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged

    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call ShowLabels(Me)
            ' The lists are filled in Load so they exist before Shown runs LoadDefaults and writes
            ' into these combos.
            Call LoadComboData()
            tlbr.Enabled = True
            tlbr.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadDefaults()
        Dim sFont As String
        Dim sSize As String
        Dim nSize As Single
        Try
            ' Text starting with "{\rtf" is taken as RTF. Anything else, including empty text, is
            ' set as plain Text on frmMain.rtf and that control's Rtf is copied in, so rtf0 always
            ' ends up holding RTF.
            If F.Left(sText, 5) = "{\rtf" Then
                rtf0.Rtf = sText
            Else
                frmMain.rtf.Text = sText
                rtf0.Rtf = frmMain.rtf.Rtf
            End If
            ' SelectionFont is only read when there is text. With empty text both combos stay
            ' blank.
            If rtf0.Text <> "" Then
                sFont = rtf0.SelectionFont.Name
                nSize = rtf0.SelectionFont.Size
                ' A fractional size such as 9.75 shows as "9.75", and Fontsize_Click turns it into
                ' 10 through CInt.
                sSize = nSize.ToString
                ' Setting SelectedText raises the combo's TextChanged, so Fontname_Click and
                ' Fontsize_Click reapply this font and size to rtf0's current selection.
                cbo0.SelectedText = sFont
                cbo1.SelectedText = sSize
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadComboData()
        Dim FontFam As FontFamily
        Dim NewFont As InstalledFontCollection

        NewFont = New InstalledFontCollection
        Try
            cbo0.Items.Clear()
            With cbo0
                For Each FontFam In NewFont.Families
                    .Items.Add(FontFam.Name)
                Next
            End With
            cbo1.Items.Clear()
            With cbo1
                .Items.Add("9")
                .Items.Add("10")
                .Items.Add("11")
                .Items.Add("12")
                .Items.Add("14")
                .Items.Add("16")
                .Items.Add("18")
                .Items.Add("20")
                .Items.Add("22")
                .Items.Add("24")
                .Items.Add("26")
                .Items.Add("28")
                .Items.Add("36")
                .Items.Add("48")
                .Items.Add("72")
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub rtf0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtf0.TextChanged
        Try
            ' While Save is hidden it stays disabled.
            If cmd1.Visible Then cmd1.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Try
            ' After Save, sText always holds RTF, even if plain text was passed in. Closing with
            ' cmd0 leaves sText as it was loaded.
            sText = CStr(rtf0.Rtf)
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Bold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr0.Click, m0nu0.Click
        Try
            'Toggle bold
            If rtf0.SelectionFont Is Nothing Then
                ToggleStyle(FontStyle.Bold)
            ElseIf rtf0.SelectionFont.Bold Then
                ' This clears only the Bold bit. For example, Bold Or Italic (3) becomes Italic
                ' (2).
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, CType(rtf0.SelectionFont.Style And Not (rtf0.SelectionFont.Style And FontStyle.Bold), FontStyle))
            Else
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, rtf0.SelectionFont.Style Or FontStyle.Bold)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Italic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr1.Click, m0nu1.Click
        Try
            'Toggle Italic
            If rtf0.SelectionFont Is Nothing Then
                ToggleStyle(FontStyle.Italic)
            ElseIf rtf0.SelectionFont.Italic Then
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, CType(rtf0.SelectionFont.Style And Not (rtf0.SelectionFont.Style And FontStyle.Italic), FontStyle))
            Else
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, rtf0.SelectionFont.Style Or FontStyle.Italic)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Underline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr2.Click, m0nu2.Click
        Try
            'Toggle Underline
            If rtf0.SelectionFont Is Nothing Then
                ToggleStyle(FontStyle.Underline)
            ElseIf rtf0.SelectionFont.Underline Then
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, CType(rtf0.SelectionFont.Style And Not (rtf0.SelectionFont.Style And FontStyle.Underline), FontStyle))
            Else
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, rtf0.SelectionFont.Style Or FontStyle.Underline)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToggleStyle(ByVal flag As FontStyle)
        ' A selection in mixed fonts has no single SelectionFont, so each character is changed
        ' on its own. The first character decides whether the style is added or removed.
        Dim selStart As Integer = rtf0.SelectionStart
        Dim selLength As Integer = rtf0.SelectionLength
        Dim i As Integer
        Dim bOn As Boolean
        rtf0.Select(selStart, 1)
        bOn = ((rtf0.SelectionFont.Style And flag) = 0)
        For i = 0 To selLength - 1
            rtf0.Select(selStart + i, 1)
            If bOn Then
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, rtf0.SelectionFont.Style Or flag)
            Else
                rtf0.SelectionFont = New Font(rtf0.SelectionFont, rtf0.SelectionFont.Style And Not flag)
            End If
        Next
        rtf0.Select(selStart, selLength)
    End Sub

    Private Sub Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr3.Click, m0nu3.Click
        Try
            ' The colour is applied only when the dialog returns OK, so cancelling keeps the
            ' current colour.
            If ColorDlg.ShowDialog() = DialogResult.OK Then
                rtf0.SelectionColor = ColorDlg.Color
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub AlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr4.Click, m0nu4.Click
        Try
            rtf0.SelectionAlignment = HorizontalAlignment.Left
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr5.Click, m0nu5.Click
        Try
            rtf0.SelectionAlignment = HorizontalAlignment.Center
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr6.Click, m0nu6.Click
        Try
            rtf0.SelectionAlignment = HorizontalAlignment.Right
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Bullet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbr7.Click, m0nu7.Click
        Try
            rtf0.SelectionBullet = Not rtf0.SelectionBullet
            'If bullet inserted indent bullet
            If rtf0.SelectionBullet Then
                ' SelectionHangingIndent is in pixels, and 20 sets the text off from the bullet.
                ' Turning the bullet off resets it to 0 so no indent is left behind.
                rtf0.SelectionHangingIndent = 20
            Else
                'Otherwise remove indent
                rtf0.SelectionHangingIndent = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Fontname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo0.TextChanged
        Try
            ' This runs on every keystroke. A partial name that is not an installed family makes
            ' New FontFamily throw, so nothing changes until the name matches.
            SetFontName(rtf0, cbo0.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Fontsize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo1.TextChanged
        Try
            ' CInt throws on empty or non-numeric text, and the Catch leaves rtf0 unchanged.
            ' Fractions round to even, so "10.5" becomes 10 and "11.5" becomes 12.
            SetFontSize(rtf0, CInt(cbo1.Text))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m0nu8.Click
        Try
        Catch ex As Exception

        End Try

    End Sub

    Public Sub SetFontName(ByVal rtb As RichTextBox, ByVal fontName As String)
        'Set the SelectionFont to a font of the same size and style, 
        'but a different name
        Dim newFam As FontFamily

        newFam = New FontFamily(fontName)

        'See if there is a range of highlighted text
        If rtb.SelectionLength > 0 Then
            'A range of text is selected.
            Dim selStart As Integer
            Dim selLength As Integer
            Dim i As Integer
            Dim style As FontStyle

            'Store the range, because changing the font moves the cursor
            selStart = rtb.SelectionStart
            ' RichTextBox reports no single SelectionFont for a mixed selection. Going one
            ' character at a time keeps each character's own size and style.
            selLength = rtb.SelectionLength

            'Process each character in the range
            For i = 0 To selLength - 1
                'Select the character itself
                rtb.Select(selStart + i, 1)

                'Change the character's font without altering the style.
                '(But if the new font doesn't support the style, fallback 
                'to the Regular style.)
                style = GetSafeStyleForFontFamily(newFam, rtb.SelectionFont.Style)
                ' Reads the size from the one selected character before replacing its font.
                rtb.SelectionFont = _
                    New Font(newFam, rtb.SelectionFont.Size, style)
            Next

            'Restore the selection
            rtb.Select(selStart, selLength)

        Else
            'There is no text selected.
            Dim style As FontStyle

            style = GetSafeStyleForFontFamily(newFam, _
                rtb.SelectionFont.Style)

            'Merely changing the SelectionFont sets a flag so future 
            'typing will be done in the new font (of same size and style),
            'just like in Word
            rtb.SelectionFont = _
                New Font(newFam, rtb.SelectionFont.Size, style)
        End If
    End Sub

    Public Sub SetFontSize(ByVal rtb As RichTextBox, ByVal nSize As Integer)
        'Set the SelectionFont to the chosen size
        Dim selStart As Integer
        Dim selLength As Integer
        Dim i As Integer
        Dim style As FontStyle
        Dim currFam As FontFamily
        Dim currFam2 As FontFamily

        'See if there is a range of highlighted text.
        If rtb.SelectionLength > 0 Then
            'First store the region to highlight again later
            selStart = rtb.SelectionStart
            selLength = rtb.SelectionLength

            'A range of text is selected.  This is trickier, since the  
            'selection could be in a mix of fonts.
            'Change each character in the selection to the chosen size, 
            'preserving styles and fonts for each character
            For i = 0 To selLength - 1
                'Select the character itself
                rtb.Select(selStart + i, 1)

                'Change the character's font without altering the style,
                'using a FontFamily to check for styles support
                currFam = New FontFamily(rtb.SelectionFont.Name)
                ' Rebuilds the family from the character's own name so each character keeps its
                ' face while only the size changes.
                style = GetSafeStyleForFontFamily(currFam, _
                    rtb.SelectionFont.Style)
                rtb.SelectionFont = _
                    New Font(currFam, CSng(nSize), style)

            Next

            ' Restores the selection so the user still sees the same range highlighted.
            rtb.Select(selStart, selLength)

        Else
            'The easier case: Just change SelectionFont to preserve everything 
            'but Size
            'There is no text selected.  Simply change the default size
            currFam2 = New FontFamily(rtb.SelectionFont.Name)
            style = GetSafeStyleForFontFamily(currFam2, _
                rtb.SelectionFont.Style)
            rtb.SelectionFont = _
                New Font(currFam2, CSng(nSize), style)
        End If
    End Sub

    ''' <summary>
    ''' Drops each style flag the family cannot render. For example, Bold Or Italic on a family
    ''' without italic returns Bold alone.
    ''' </summary>
    Public Function GetSafeStyleForFontFamily(ByVal fontFam As FontFamily, _
            ByVal style As FontStyle) As FontStyle

        'Check to see if this font supports this style.
        'If it does not support it then apply Regular style.
        '(FontStyles apply a flag system.)
        'All fonts support Regular

        'Regular is the absence of any other style
        'if it is regular, it is not bold, underline or italic.
        'So you only gotta do this for the others
        If ((style And FontStyle.Regular) = 0) Then


            'Compare the current font family to see if it supports the font
            If fontFam.IsStyleAvailable(FontStyle.Regular) = False Then
                style = style And Not FontStyle.Regular
            End If
        End If

        'Font style values are applied with Or operator
        If ((style And FontStyle.Bold) = FontStyle.Bold) Then
            If fontFam.IsStyleAvailable(FontStyle.Bold) = False Then
                style = style And Not FontStyle.Bold
            End If
        End If

        If ((style And FontStyle.Italic) = FontStyle.Italic) Then
            If fontFam.IsStyleAvailable(FontStyle.Italic) = False Then
                style = style And Not FontStyle.Italic
            End If
        End If

        If ((style And FontStyle.Underline) = FontStyle.Underline) Then
            If fontFam.IsStyleAvailable(FontStyle.Underline) = False Then
                style = style And Not FontStyle.Underline
            End If
        End If

        If ((style And FontStyle.Strikeout) = FontStyle.Strikeout) Then
            If fontFam.IsStyleAvailable(FontStyle.Strikeout) = False Then
                style = style And Not FontStyle.Strikeout
            End If
        End If

        ' The result only ever has flags removed, never added.
        Return style
    End Function

    Private Sub frmTextRTF_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        LoadDefaults()
        ' Loading the text raises rtf0.TextChanged, which enables Save. Disabling it here means
        ' Save only becomes available after an edit.
        cmd1.Enabled = False
    End Sub
End Class
