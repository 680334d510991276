''' <summary>
''' Keeps a log of network frames, capped at 500 rows, and shows it in a grid that can be filtered
''' by device and traffic type. UpdateTrafficLog turns each FramePacket into a row of the shared
''' Form1._dtTrafficLog table. It then trims the table, rebuilds both filter lists from the rows
''' that remain, and calls GetData. GetData binds either the shared table or a filtered copy to the
''' grid's binding source and stores the filter in selectedDevice and selectedProtocols, so the next
''' update applies it again. Both combo boxes share one handler that calls GetData.
''' </summary>
Public Class TrafficLogUserControl
    ''' <summary>
    ''' Running row number, reset to 0 by Reset, so the first entry after a reset gets ID 1.
    ''' </summary>
    Public ID As Integer
    Dim selectedDevice As String = "All"
    Dim selectedProtocols As String = "All"
    Dim trafficType As String

    Private Sub TrafficLogDataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles TrafficLogDataGridView1.CellPainting
        If e.RowIndex = -1 Then    ' The event is raised for each cell, however only add a background for the column header cells
            ' Header cells get the gradient image under their content, and setting Handled stops
            ' the grid from painting over it.
            e.Graphics.DrawImage(My.Resources.topgrad1, e.CellBounds)
            e.PaintContent(e.ClipBounds)

            e.Paint(e.ClipBounds, DataGridViewPaintParts.ContentForeground) ' This will paint the column header content
            e.Handled = True
        End If
    End Sub

    Public Sub UpdateTrafficLog(ByVal Device As String, ByVal fp As Zenvitra.FramePacket, ByVal InOut As String, ByVal fromto As String)
        ' The ID is incremented before VTP, DTP and CDP frames exit, so skipped frames leave gaps
        ' in the ID sequence.
        ID = ID + 1

        If fp.fpType = Zenvitra.FramePacket.fpTypeEnum.ARP Then
            trafficType = fp.fpType.ToString() & " (" & fp._ARPtype.ToString() & ")"
        ElseIf fp.fpType = Zenvitra.FramePacket.fpTypeEnum.VTP Then
            Exit Sub
        ElseIf fp.fpType = Zenvitra.FramePacket.fpTypeEnum.ICMP Then
            ' The numeric ICMP type is shown as text, for example type 0 becomes "ICMP (Request)".
            trafficType = fp.fpType.ToString() & " (" & fp._ICMPtype.ToString.Replace("0", "Request").Replace("1", "Reply") & ")"
        ElseIf fp.fpType = Zenvitra.FramePacket.fpTypeEnum.DTP Or fp.fpType = Zenvitra.FramePacket.fpTypeEnum.CDP Then
            Exit Sub
        Else
            trafficType = fp.fpType.ToString()
        End If
        Form1._dtTrafficLog.Rows.Add(ID, Device, InOut, trafficType, fromto, DateTime.Now.ToString)

        ' Once the 501st row arrives, the oldest row is deleted. AcceptChanges then removes it
        ' from Rows, so the count returns to 500 and the loop below never reads a deleted row.
        If Form1._dtTrafficLog.Rows.Count > 500 Then
            Form1._dtTrafficLog.Rows(0).Delete()
            Form1._dtTrafficLog.AcceptChanges()
        End If

        ' The lists are rebuilt from the surviving rows, with each value added once, so values
        ' from trimmed rows disappear.
        DeviceComboBox.Items.Clear()
        DeviceComboBox.Items.Add("All")

        ProtocolsComboBox.Items.Clear()
        ProtocolsComboBox.Items.Add("All")

        For Each row As DataRow In Form1._dtTrafficLog.Rows
            If Not DeviceComboBox.Items.Contains(row("Device").ToString()) Then DeviceComboBox.Items.Add(row("Device").ToString())
            If Not ProtocolsComboBox.Items.Contains(row("Type").ToString()) Then ProtocolsComboBox.Items.Add(row("Type").ToString())
        Next
        DeviceComboBox.SelectedItem = selectedDevice
        ProtocolsComboBox.SelectedItem = selectedProtocols

        GetData(selectedDevice, selectedProtocols)
    End Sub

    Public Sub Reset()
        Form1._dtTrafficLog.Rows.Clear()
        GetData("All", "All")
        ID = 0
        DeviceComboBox.Items.Clear()
    End Sub

    Public Sub GetData(ByVal device As String, ByVal protocols As String)

        selectedDevice = device
        selectedProtocols = protocols

        Try

            ' With no filter, the shared table is bound directly. Otherwise matching rows are
            ' copied into a new table.
            If device = "All" And protocols = "All" Then
                DtTrafficLogBindingSource.DataSource = Form1._dtTrafficLog

            Else
                Dim dt As New dsTables.dtTrafficLogDataTable
                For Each row As DataRow In Form1._dtTrafficLog
                    ' A device filter of "PC1" with "All" types matches every PC1 row through the
                    ' second branch.
                    If row("Device") = device And row("Type") = protocols Then
                        dt.Rows.Add(row("ID"), row("Device"), row("Direction"), row("Type"), row("FromTo"), row("Time"))

                    ElseIf row("Device") = device And protocols = "All" Then
                        dt.Rows.Add(row("ID"), row("Device"), row("Direction"), row("Type"), row("FromTo"), row("Time"))

                    ElseIf row("Type") = protocols And device = "All" Then
                        dt.Rows.Add(row("ID"), row("Device"), row("Direction"), row("Type"), row("FromTo"), row("Time"))
                    End If
                Next
                DtTrafficLogBindingSource.DataSource = dt
            End If


            ' Selects the newest row. On an empty grid the index is -1, and the empty Catch
            ' swallows the resulting exception.
            TrafficLogDataGridView1.Rows(TrafficLogDataGridView1.RowCount - 1).Selected = True

            selectedDevice = device
            selectedProtocols = protocols
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both combo boxes, so each change reapplies both filters, and a missing
    ''' selection counts as "All".
    ''' </summary>
    Private Sub DeviceComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceComboBox.SelectionChangeCommitted, ProtocolsComboBox.SelectionChangeCommitted
        Dim dev As String = "All"
        Dim prot As String = "All"
        If DeviceComboBox.SelectedItem IsNot Nothing Then dev = DeviceComboBox.SelectedItem.ToString()
        If ProtocolsComboBox.SelectedItem IsNot Nothing Then prot = ProtocolsComboBox.SelectedItem.ToString()
        GetData(dev, prot)
    End Sub

    Private Sub TrafficLogDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TrafficLogDataGridView1.CellContentClick
        ViewDetail()
    End Sub

    Private Sub detailPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles detailPB.Click
        ViewDetail()
    End Sub

    Public Sub ViewDetail()
    End Sub

End Class
