''' <summary>
''' Dialog for entering a host name and IP settings spread over twelve single-octet text boxes that
''' all share the same key, enter and text-changed handlers. Keystrokes are limited to digits and
''' editing keys, a period jumps to the next box, and a box auto-advances once it holds three digits
''' between 0 and 255. Leaving any of the first four boxes joins them into a dotted address. If
''' IPaddy.parse returns that address unchanged and a mask box is empty, the mask boxes TextBox8 to
''' TextBox5 are filled from the class that IPaddy.GetClass reports.
''' </summary>
Public Class PCconfig
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
        ' The caller reads DialogResult OK to tell this button apart from Cancel.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox9.KeyDown, TextBox8.KeyDown, TextBox7.KeyDown, TextBox6.KeyDown, TextBox5.KeyDown, TextBox4.KeyDown, TextBox3.KeyDown, TextBox2.KeyDown, TextBox12.KeyDown, TextBox11.KeyDown, TextBox10.KeyDown, TextBox1.KeyDown
        ' Digits, arrows, Back and Delete pass only with no Ctrl, Shift or Alt held; numeric
        ' keypad digits fall outside D0 to D9 and are suppressed.
        If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete) And (e.Control = False And e.Shift = False And e.Alt = False) Then
            'numbers only
        ElseIf e.KeyCode = Keys.OemPeriod Then
            ' A period moves focus in tab order, so typing "192." continues in the next octet box
            ' without inserting the dot.
            Me.GetNextControl(sender, True).Focus()
            e.SuppressKeyPress = True
        Else
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.Enter, TextBox8.Enter, TextBox7.Enter, TextBox6.Enter, TextBox5.Enter, TextBox4.Enter, TextBox3.Enter, TextBox2.Enter, TextBox12.Enter, TextBox11.Enter, TextBox10.Enter, TextBox1.Enter
        Dim txtMe As TextBox
        txtMe = sender
        txtMe.SelectAll()
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged, TextBox8.TextChanged, TextBox7.TextChanged, TextBox6.TextChanged, TextBox5.TextChanged, TextBox4.TextChanged, TextBox3.TextChanged, TextBox2.TextChanged, TextBox12.TextChanged, TextBox11.TextChanged, TextBox10.TextChanged, TextBox1.TextChanged
        Dim txtMe As TextBox
        Dim iOktet As Integer = 0
        txtMe = sender
        ' Only a full three-digit entry with the caret at its end is checked: "300" gives 300,
        ' which is above 255, so it is reselected, while "192" moves focus on.
        If txtMe.Text.Length = 3 And txtMe.SelectionStart = 3 Then
            If txtMe.Text <> "" Then
                If Not Integer.TryParse(txtMe.Text, iOktet) Then iOktet = -1
            End If
            If iOktet < 0 Or iOktet > 255 Then
                txtMe.Focus()
                txtMe.SelectAll()
            Else
                Me.GetNextControl(sender, True).Focus()
            End If
        End If
    End Sub
    Private Sub PCconfig_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        tbHostname.Focus()
    End Sub
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Leave, TextBox2.Leave, TextBox3.Leave, TextBox4.Leave
        Dim sIPclass As String
        Dim sIPaddress As String = TextBox1.Text & "." & TextBox2.Text & "." & TextBox3.Text & "." & TextBox4.Text
        'check for a valid IP address
        If sIPaddress = IPaddy.parse(sIPaddress) Then
            ' Any single empty mask box causes all four to be overwritten.
            If TextBox8.Text = Nothing Or TextBox7.Text = Nothing Or TextBox6.Text = Nothing Or TextBox5.Text = Nothing Then
                sIPclass = IPaddy.GetClass(sIPaddress)

                'class A
                If sIPclass = "A" Then
                    TextBox8.Text = "255"
                    TextBox7.Text = "0"
                    TextBox6.Text = "0"
                    TextBox5.Text = "0"
                ElseIf sIPclass = "B" Then
                    TextBox8.Text = "255"
                    TextBox7.Text = "255"
                    TextBox6.Text = "0"
                    TextBox5.Text = "0"
                ElseIf sIPclass = "C" Then
                    TextBox8.Text = "255"
                    TextBox7.Text = "255"
                    TextBox6.Text = "255"
                    TextBox5.Text = "0"
                End If
            End If
        End If
    End Sub
End Class
