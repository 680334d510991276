Public Class DialogNew

    ''' <summary>
    ''' Hands the chosen title and size ("800x600" is 800 by 600 pixels) to Form1.NewMap.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Form1.sizeNewDoc = New Size(Split(cbNewSize.Text, "x")(0), Split(cbNewSize.Text, "x")(1))
        Form1.strNewDocName = tbNewTitle.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes the dialog as cancelled; the FormClosed handler undoes the Load increment.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub DialogNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Form1.intUntitled += 1
        tbNewTitle.Text = "Untitled" & CStr(Form1.intUntitled)
        ' Index 1 preselects "800x600".
        cbNewSize.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Undoes the Load increment, so a cancelled dialog does not use up a title number.
    ''' </summary>
    Private Sub DialogNew_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' reset untitled counter
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then Form1.intUntitled -= 1

    End Sub

End Class
