''' <summary>
''' Lets the user view and edit the map's properties, which are held as fields on Form1 rather than
''' in the dialog. Load copies those fields into the text boxes, size list and colour label, and OK
''' copies them back, also resizing the picture box and its panel. Cancel closes without writing
''' anything, so text-box edits and a picked colour are dropped. The property grid edits a new
''' MapSettings object, and its change handler refreshes the boxes from Form1's fields.
''' </summary>
Public Class DialogMapProps

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' The values go back where Load read them; the title is also the map's drawn name.
    Form1.strMapTitle = Me.tbMapTitle.Text
    Form1.strNewDocName = Me.tbMapTitle.Text
    Form1.strMapDescr = Me.tbMapDescr.Text
    Form1.strMapVer = Me.tbMapVersion.Text
    Form1.strMapCompany = Me.tbMapCompany.Text
    Form1.strMapAuthor = Me.tbMapAuthor.Text
    If cbNewSize.SelectedIndex > -1 Then
      ' A preset text such as "800x600" splits on "x" into "800" and "600", which become the width
      ' and height; with no selection the map keeps its current size.
      Form1.pbMap.Size = New Size(Split(cbNewSize.Text, "x")(0), Split(cbNewSize.Text, "x")(1))
      Form1.panMap.Size = Form1.pbMap.Size
    End If
    Form1.colMapColor = Me.lbBgColor.BackColor
    Form1.pbMap.BackColor = Form1.colMapColor
    Form1.ChangeSaveState(False)
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub DialogMapProps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim ms As MapSettings = New MapSettings
    Me.PropertyGrid1.SelectedObject = ms

    Me.tbMapTitle.Text = Form1.strMapTitle
    Me.tbMapDescr.Text = Form1.strMapDescr
    Me.tbMapVersion.Text = Form1.strMapVer
    Me.tbMapCompany.Text = Form1.strMapCompany
    Me.tbMapAuthor.Text = Form1.strMapAuthor
    ' Size compares by value, so only the five listed sizes select a preset; any other size clears
    ' the selection, and OK then leaves the size alone.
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
      Case Else
        cbNewSize.SelectedIndex = -1
    End Select
    Me.lbBgColor.BackColor = Form1.colMapColor
  End Sub


  ''' <summary>
  ''' A grid edit is live on the map. The title and colour fields Load reads, and the fields OK
  ''' writes back, follow it, so neither brings the old value back.
  ''' </summary>
  Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
    Form1.strMapTitle = Form1.strNewDocName
    Form1.colMapColor = Form1.pbMap.BackColor
    Me.tbMapTitle.Text = Form1.strNewDocName
    Me.tbMapDescr.Text = Form1.strMapDescr
    Me.tbMapCompany.Text = Form1.strMapCompany
    Me.tbMapAuthor.Text = Form1.strMapAuthor
    ' IndexOf returns -1 when the current size is not one of the list's items, which clears the
    ' selection.
    Me.cbNewSize.SelectedIndex = Me.cbNewSize.Items.IndexOf(Form1.pbMap.Width & "x" & Form1.pbMap.Height)
    Me.lbBgColor.BackColor = Form1.colMapColor
  End Sub

  Private Sub lbBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbBgColor.Click
    If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
      ' The chosen colour stays on the label until OK copies it to the map.
      Me.lbBgColor.BackColor = ColorDialog1.Color
    End If
  End Sub
End Class
