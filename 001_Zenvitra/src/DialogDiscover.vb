' Collects a host or IP target and starts the main form's trace scan when OK is pressed, leaving
' the dialog open.
Imports System.Windows.Forms

Public Class DialogDiscover

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty box blocks the scan with a warning, but whitespace-only text still passes.
        If tbTarget.Text.Length = 0 Then
            MessageBox.Show("Enter a host or IP address as the target", "Missing Target", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Form1.TraceScan()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogProps_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        tbTarget.Focus()
        ' Resets progress so each opening starts at zero.
        ProgressBar1.Value = 0
    End Sub

    Private Sub DialogProps_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Focus is set again here because Focus during Load, before the form is visible, may not
        ' take effect.
        tbTarget.Focus()
    End Sub
End Class
