Public Class DialogNew

    ''' <summary>
    ''' Undoes the Load increment, so a cancelled dialog does not use up a title number.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' reset untitled counter
        Form1.intUntitled -= 1
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub DialogNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Form1.intUntitled += 1
        tbNewTitle.Text = "Untitled" & CStr(Form1.intUntitled)
        ' Index 1 preselects "800x600".
        cbNewSize.SelectedIndex = 1

    End Sub

End Class
