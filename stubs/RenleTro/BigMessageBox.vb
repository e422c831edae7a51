' Stand-in for RenleTro.Windows.Forms.BigMessageBox: a message box with large text and buttons for a
' touch screen.
Namespace RenleTro.Windows.Forms

    Public Class BigMessageBox
        Inherits Form

        Private Sub New(text As String, caption As String, buttons As MessageBoxButtons, defaultButton As MessageBoxDefaultButton)
            Me.Text = caption
            Font = New Font(FontFamily.GenericSansSerif, 20)
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(800, 400)
            Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 90, .FlowDirection = FlowDirection.RightToLeft}
            Dim results As DialogResult() = ButtonResults(buttons)
            For i As Integer = results.Length - 1 To 0 Step -1
                Dim button As New Button With {.Text = results(i).ToString(), .DialogResult = results(i), .Size = New Size(180, 75)}
                panel.Controls.Add(button)
                If i = CInt(defaultButton) \ 256 Then AcceptButton = button
            Next
            Controls.Add(New Label With {.Text = text, .Dock = DockStyle.Fill, .Padding = New Padding(20)})
            Controls.Add(panel)
        End Sub

        Private Shared Function ButtonResults(buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                Case Else : Return {DialogResult.OK}
            End Select
        End Function

        ''' <summary>Shows the message modally and returns the button pressed.</summary>
        Public Overloads Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional options As MessageBoxOptions = 0) As DialogResult
            Using box As New BigMessageBox(text, caption, buttons, defaultButton)
                Return box.ShowDialog()
            End Using
        End Function

    End Class

End Namespace
