''' <summary>
''' Modal dialog that closes with an OK or Cancel result and lets the user pick a color, which is
''' kept as the picture box's background color.
''' </summary>
Public Class DialogNewConn

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub pbConnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbConnColor.Click

        ' Cancelling the color picker leaves the current color unchanged.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pbConnColor.BackColor = ColorDialog1.Color
        End If

    End Sub

End Class
