Public Class DialogMapProps

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub DialogMapProps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The grid edits a new MapSettings each time the dialog loads.
    Dim ms As MapSettings = New MapSettings
    Me.PropertyGrid1.SelectedObject = ms

    Me.tbMapTitle.Text = Form1.strMapTitle
    Me.tbMapDescr.Text = Form1.strMapDescr
    Me.tbMapVersion.Text = Form1.strMapVer
    Me.tbMapCompany.Text = Form1.strMapCompany
    Me.tbMapAuthor.Text = Form1.strMapAuthor
    ' Each index follows the order of the sizes in cbNewSize's item list. A canvas size that is
    ' not in that list leaves the box with no selection.
    Select Case Form1.pbMap.Size
      Case New Size(640, 480)
        cbNewSize.SelectedIndex = 0
      Case New Size(800, 600)
        cbNewSize.SelectedIndex = 1
      Case New Size(1024, 768)
        cbNewSize.SelectedIndex = 2
      Case New Size(1280, 1024)
        cbNewSize.SelectedIndex = 3
      Case New Size(1600, 1200)
        cbNewSize.SelectedIndex = 4
    End Select
    Me.lbBgColor.BackColor = Form1.colMapColor
  End Sub


  Private Sub lbBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbBgColor.Click
    ' Cancelling the colour picker keeps the current colour.
    If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      Me.lbBgColor.BackColor = ColorDialog1.Color
    End If
  End Sub
End Class
