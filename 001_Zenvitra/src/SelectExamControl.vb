''' <summary>
''' A user control that lists labs in a DataGridView, grouped into collapsible sections. Parent rows
''' act as section headers, and child rows are the items a user can pick; a header and its children
''' share an ExamPackID. The IsSelected cell has two meanings: on a parent it marks the section as
''' expanded, and on a child it marks the lab as chosen, which is shown by making that row bold.
''' Load fills the grid and hides the children; a click on a header opens or closes its section, and
''' a double-click on a child toggles it. SelectedLabID and SelectedLabName then read back the first
''' chosen child from the top, while CellPainting draws every cell itself.
''' </summary>
Public Class SelectExamControl

#Region "Properties"

    ''' <summary>
    ''' The getter scans from the top and returns the ExamID of the first chosen child row, or -1 if
    ''' none is chosen. The setter finds the first row whose ExamID matches the value. It then
    ''' clears and un-bolds every other child in all packs, not only the same pack, and marks that
    ''' row. If no row matches, nothing changes.
    ''' </summary>
    Public Property SelectedLabID() As Integer
        Get
            Dim i As Integer = Nothing
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells("IsSelected").Value = True And DataGridView1.Rows(i).Cells("IsParent").Value = False Then
                    Return DataGridView1.Rows(i).Cells("ExamID").Value
                End If
            Next
            Return -1
        End Get
        Set(ByVal value As Integer)
            Dim i As Integer = Nothing
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells("ExamID").Value = value Then
                    Dim j As Integer
                    For j = 0 To DataGridView1.Rows.Count - 1
                        If j <> i AndAlso DataGridView1.Rows(j).Cells("IsParent").Value = False Then
                            DataGridView1.Rows(j).Cells("IsSelected").Value = False
                            DataGridView1.Rows(j).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                        End If
                    Next
                    ' The stored value is the And of both tests, so it is True only when the
                    ' matched row is a child. A matching parent row gets False, which CellClick
                    ' reads as collapsed.
                    DataGridView1.Rows(i).Cells("IsSelected").Value = True And DataGridView1.Rows(i).Cells("IsParent").Value = False
                    DataGridView1.Rows(i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Bold)
                    Return
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Uses the same top-down scan as the SelectedLabID getter. When no child is chosen, the Get
    ''' ends without a Return, so the property yields Nothing.
    ''' </summary>
    Public ReadOnly Property SelectedLabName() As String
        Get
            Dim i As Integer = Nothing
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells("IsSelected").Value = True And DataGridView1.Rows(i).Cells("IsParent").Value = False Then
                    Return DataGridView1.Rows(i).Cells("Title").Value
                End If
            Next
        End Get
    End Property

    Private sourceTable As New DataTable()

    ''' <summary>
    ''' Backs ExpandOneParent. When it is True, opening one section in CellClick collapses all other
    ''' sections and clears their choices.
    ''' </summary>
    Private expandOneParentOnly As Boolean

    Public Property ExpandOneParent() As Boolean
        Get
            Return expandOneParentOnly
        End Get
        Set(ByVal value As Boolean)
            expandOneParentOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to the grid. The double-click handler reads this value to decide
    ''' whether choosing a lab clears its siblings, and changing it raises MultiSelectChanged.
    ''' </summary>
    Public Property MultiSelect() As Boolean
        Get
            Return DataGridView1.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            DataGridView1.MultiSelect = value
        End Set
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Adds a fixed set of rows, then leaves only the headers visible, plus the rows whose
    ''' ExamPackID is 1.
    ''' </summary>
    Private Sub SelectExamControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        DataGridView1.Rows.Add(My.Resources.spacer, "CCNA Labs", True, False, 2, -1)
        DataGridView1.Rows.Add(My.Resources.spacer, "Introduction", False, True, 2, 0)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 1. Hardware basics", False, False, 2, 1)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 2. Address Resolution Protocol", False, False, 2, 2)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 3. IOS and CLI basics", False, False, 2, 3)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 4. Passwords configuration", False, False, 2, 4)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 5. Switching Basics", False, False, 2, 5)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 6. Switch Configuration", False, False, 2, 6)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 7. VLAN Basics", False, False, 2, 7)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 8. Trunking (DTP and VTP)", False, False, 2, 8)
        DataGridView1.Rows.Add(My.Resources.spacer, "Lab 9. Spanning Tree Protocol", False, False, 2, 9)

        Dim i As Integer = Nothing
        For i = 0 To DataGridView1.Rows.Count - 1
            ' The IsParent cell value is converted to Boolean, so header rows show and child rows
            ' hide.
            DataGridView1.Rows(i).Visible = DataGridView1.Rows(i).Cells("IsParent").Value
            ' extend Introduction Section automaticaly
            If DataGridView1.Rows(i).Cells("ExamPackID").Value = 1 Then
                DataGridView1.Rows(i).Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Takes over the painting of every cell by setting e.Handled to True in both branches. Header
    ''' rows get a background and a border, the image in column 0, and a title in column 1 drawn by
    ''' hand. Column 2 gets nothing. Child rows get the standard parts with lavender separator
    ''' lines.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

        e.PaintContent(e.ClipBounds)

        If DataGridView1.Rows(e.RowIndex).Cells("IsParent").Value = True Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)

            If e.ColumnIndex = 0 Then
                e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground)

            ElseIf e.ColumnIndex = 1 Then
                If DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = True Then
                    Using titleFont As New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Bold)
                        ' The title is drawn at a fixed x of 20 and 5 pixels below the cell top.
                        ' It is bold while the section is expanded, since IsSelected on a header
                        ' means open.
                        e.Graphics.DrawString(DataGridView1.Rows(e.RowIndex).Cells("Title").Value, _
                               titleFont, Brushes.MidnightBlue, 20, e.CellBounds.Y + 5)
                    End Using
                Else
                    Using titleFont As New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                        e.Graphics.DrawString(DataGridView1.Rows(e.RowIndex).Cells("Title").Value, _
                               titleFont, Brushes.MidnightBlue, 20, e.CellBounds.Y + 5)
                    End Using
                End If
            ElseIf e.ColumnIndex = 2 Then
            End If

            ' Steel-blue lines along the top and bottom edges of the cell mark header rows apart
            ' from the lavender lines of child rows.
            e.Graphics.DrawLine(Pens.LightSteelBlue, e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Right, e.CellBounds.Top)
            e.Graphics.DrawLine(Pens.LightSteelBlue, e.CellBounds.Left, e.CellBounds.Bottom, e.CellBounds.Right, e.CellBounds.Bottom)
            e.Handled = True

        Else
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Background)
            e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentBackground)
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
            e.Graphics.DrawLine(Pens.Lavender, e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Right, e.CellBounds.Top)
            e.Graphics.DrawLine(Pens.Lavender, e.CellBounds.Left, e.CellBounds.Bottom, e.CellBounds.Right, e.CellBounds.Bottom)

            ' The content foreground is painted after the separator lines, so child text stays on
            ' top of them.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground)
            e.Handled = True

        End If
    End Sub

    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Repaints the whole grid so the hand-drawn titles and lines are redrawn at their new
        ' positions after a scroll.
        DataGridView1.Invalidate()
    End Sub

    ''' <summary>
    ''' Runs when the grid's MultiSelect flag changes. If it is now off and more than one child is
    ''' chosen, every child choice is cleared, with none kept.
    ''' </summary>
    Private Sub DataGridView1_MultiSelectChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.MultiSelectChanged
        Dim i As Integer = Nothing
        Dim count As Integer = 0

        If (MultiSelect = False) Then
            For i = 0 To DataGridView1.Rows.Count - 1
                ' For example, if two labs are chosen, count reaches 2. Both are then cleared and
                ' un-bolded, and the grid is repainted.
                If DataGridView1.Rows(i) IsNot Nothing AndAlso (DataGridView1.Rows(i).Cells("IsSelected").Value = True _
                    And DataGridView1.Rows(i).Cells("IsParent").Value = False) Then
                    count += 1
                End If
            Next
            If count > 1 Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    If (DataGridView1.Rows(i) IsNot Nothing And DataGridView1.Rows(i).Cells("IsParent").Value = False) Then
                        DataGridView1.Rows(i).Cells("IsSelected").Value = False
                        DataGridView1.Rows(i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                    End If
                Next
                DataGridView1.Invalidate()
            End If
        End If
    End Sub

    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' Forces a repaint on mouse input so the custom-drawn cells reflect the current state.
        DataGridView1.Invalidate()
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        DataGridView1.Invalidate()
    End Sub

    ''' <summary>
    ''' Wired to CellDoubleClick and acts only on child rows. It toggles the row's chosen state and
    ''' font. When MultiSelect is off, choosing a row also clears the other children that share its
    ''' ExamPackID, while children of other packs are left as they are.
    ''' </summary>
    Private Sub DataGridView1_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Dim defaultFontSize As Single = 8.25

        If (DataGridView1.Rows(e.RowIndex).Cells("IsParent").Value = False) Then
            If DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = True Then
                DataGridView1.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = False
            Else
                DataGridView1.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Bold)
                DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = True
                If MultiSelect = False Then
                    Dim i As Integer = Nothing
                    For i = 0 To DataGridView1.Rows.Count - 1
                        ' For example, double-clicking a lab in pack 2 while another pack-2 lab is
                        ' chosen clears the other one. A chosen lab in a different pack stays
                        ' chosen.
                        If DataGridView1.Rows(i) IsNot Nothing AndAlso (DataGridView1.Rows(e.RowIndex).Cells("ExamPackID").Value = DataGridView1.Rows(i).Cells("ExamPackID").Value) _
                            AndAlso ((DataGridView1.Rows(i).Cells("IsParent").Value = False) And (Not i.Equals(e.RowIndex))) Then
                            DataGridView1.Rows(i).Cells("IsSelected").Value = False
                            DataGridView1.Rows(i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                        End If
                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' A single click acts only on header rows and toggles the section. Opening sets the header's
    ''' IsSelected and shows every row with the same ExamPackID. Closing hides and deselects those
    ''' rows. Either way, the grid then scrolls so the header is the first displayed row.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim defaultFontSize As Single = 8.25

        If (DataGridView1.Rows(e.RowIndex).Cells("IsParent").Value = True) Then

            If (DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = False) Then
                DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = True
                ' Resets the header's image cell to the spacer resource on every toggle.
                DataGridView1.Rows(e.RowIndex).Cells(0).Value = My.Resources.spacer
                Dim i As Integer = Nothing
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i) IsNot Nothing Then
                        If (DataGridView1.Rows(e.RowIndex).Cells("ExamPackID").Value = DataGridView1.Rows(i).Cells("ExamPackID").Value) Then
                            DataGridView1.Rows(i).Visible = True
                        ElseIf ExpandOneParent = True Then
                            If (DataGridView1.Rows(i).Cells("IsParent").Value = False) Then
                                DataGridView1.Rows(i).Visible = False
                                DataGridView1.Rows(i).Cells("IsSelected").Value = False
                                DataGridView1.Rows(i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                            Else
                                DataGridView1.Rows(i).Cells("IsSelected").Value = False
                                DataGridView1.Rows(i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                                DataGridView1.Rows(i).Cells(0).Value = My.Resources.spacer
                            End If
                        End If
                    End If
                Next
            Else  'pane is already opened: close paneinstance and all items through this parent
                DataGridView1.Rows(e.RowIndex).Cells("IsSelected").Value = False
                DataGridView1.Rows(e.RowIndex).Cells(0).Value = My.Resources.spacer
                Dim i As Integer = Nothing
                ' Closing walks only the rows below the clicked header. Rows of other packs are
                ' skipped, but the walk carries on to the end of the grid.
                For i = 1 To DataGridView1.Rows.Count - 1
                    ' Stops once e.RowIndex + i would pass the last index. For example, with the
                    ' header at row 0 and 11 rows, i runs from 1 to 10, covering rows 1 to 10.
                    If DataGridView1.Rows.Count < (e.RowIndex + i + 1) Then
                        Exit For
                    End If

                    If DataGridView1.Rows(e.RowIndex + i) IsNot Nothing Then
                        If (DataGridView1.Rows(e.RowIndex).Cells("ExamPackID").Value = DataGridView1.Rows(e.RowIndex + i).Cells("ExamPackID").Value) Then
                            DataGridView1.Rows(e.RowIndex + i).Visible = False
                            DataGridView1.Rows(e.RowIndex + i).Cells("IsSelected").Value = False
                            DataGridView1.Rows(e.RowIndex + i).DefaultCellStyle.Font = New Font("Verdana", DataGridView1.DefaultCellStyle.Font.SizeInPoints, FontStyle.Regular)
                        End If
                    End If
                Next
            End If
            ' Headers stay visible in both branches, so the clicked row can always be made the
            ' first displayed row.
            DataGridView1.FirstDisplayedScrollingRowIndex = e.RowIndex
        End If

    End Sub

#End Region


End Class
