''' <summary>
''' Shows a Form1.devinmap entry in PropertyGrid1, first the entry at Form1.selDevInMap on load and
''' then whichever index ComboBox1 selects, so grid edits change that entry itself.
''' </summary>
Public Class DevProps
    Public selecteddevice As Integer
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        PropertyGrid1.SelectedObject = Form1.devinmap(ComboBox1.SelectedIndex)
    End Sub

    Private Sub DevProps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PropertyGrid1.SelectedObject = Form1.devinmap(Form1.selDevInMap)
    End Sub
End Class
