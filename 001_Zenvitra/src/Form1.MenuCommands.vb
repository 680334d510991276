' Menu and toolbar commands of the main form, together with the state the map editor shares:
' fixed-size device arrays, the 32-slot devinmap icon table (an ID of -1 marks a free slot), the
' connDS dataset of connections, and the pens used to draw them. New and Open first ask whether to
' save unsaved changes and only then call NewMap or OpenMap. Export renders zones, connection
' lines, their labels and the icons from devinmap and connDS into an offscreen bitmap, either the
' whole map or cropped around the icons, and writes the bitmap in the format named by the file
' ending. Small helpers hash strings, find image encoders and read icon entries from the loaded
' XML map document.
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.Serialization
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private ZenvitraVersion As Short = 1
    ''' <summary>
    ''' Each array bound is the highest index, so terminal holds 10 entries, pcConsole and pc hold
    ''' 25, and router and switch hold 32.
    ''' </summary>
    Public terminal(9) As Terminal
    Public pcConsole(24) As pcConsole
    Public pc(24) As PC
    Public router(31) As Router
    Public switch(31) As Switch

    Public CtrlKeyDown As Boolean = False

    Private SelectedConnPen As New Pen(Color.FromArgb(255, Color.LightGreen), 3)
    Private SelectedConnPen2 As New Pen(Color.FromArgb(255, Color.Green), 2)

    Private zoneBrush As New SolidBrush(Color.FromArgb(255, 255, 192))
    Private selectConn As Integer = -1
    Private formatCenter As StringFormat = New StringFormat()

    Public strMonths() As String = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}

    Private testxas As Integer = 0

    ' Connection Pens to draw connections & curves
    Private ConnBrushshadowPen As New Pen(Color.FromArgb(100, Color.Orange), 3)
    Private ConnBrushPen As New Pen(Color.FromArgb(240, Color.Gold), 2)
    ''' <summary>
    ''' The export code overwrites this shared pen's color, dash style and width for each connection
    ''' row, so after an export it keeps the values of the last row drawn.
    ''' </summary>
    Private ConnPen As New Pen(Color.FromArgb(255, Color.Black), 2)
    Private ConnPen_down As New Pen(Color.FromArgb(255, Color.Firebrick), 2)

    ''' <summary>
    ''' This half-transparent gray pen is drawn under every connection line during export, giving
    ''' each line a shadow.
    ''' </summary>
    Private shadowPen As New Pen(Color.FromArgb(125, Color.Gray), 3)

    ''' <summary>
    ''' SolidBrush takes a copy of the Color value when it is built, so assigning colRectLbl later
    ''' does not change brushRectLbl.
    ''' </summary>
    Public colRectLbl As Color = Color.FromArgb(128, Color.White)
    Public brushRectLbl As New SolidBrush(colRectLbl)

    ''' <summary>
    ''' Used as the default file name and the centered title in image export, and in the save
    ''' prompts before New and Open.
    ''' </summary>
    Public strNewDocName As String = "Untitled1"
    Public intUntitled As Short = 1

    Public selDev2Add As Short = -1

    ''' <summary>
    ''' Every loop over icons runs from 0 to 31 and getIconinMapID stops at 32, so these 32 slots
    ''' are the limit on icons in a map.
    ''' </summary>
    Public devinmap(31) As DevinMap
    Public selDevInMap As Integer = -1

    Public arrDevsInLib(19) As Image

    ''' <summary>
    ''' The export reads its Connections table for line endpoints, colors, names, ports and rotation
    ''' angles.
    ''' </summary>
    Public connDS As New MapFile
    Private TLID As Long = 0

    Private PauseLogging As Boolean = False

    ''' <summary>
    ''' InitializeLabDGV queries this document for its Map/Icons nodes.
    ''' </summary>
    Private xmlMapDoc As New XmlDocument

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the MD5 of the input as 32 lowercase hex digits, then reshapes that text according
    ''' to type: 0, 1 and 2 each produce their own form, and any other value returns the plain hex.
    ''' </summary>
    Public Function getMd5Hash(ByVal input As String, Optional ByVal type As Integer = 0) As String
        ' A VB string compare against Nothing is also true for "", so Nothing and the empty string
        ' both hash the word Null and give the same output.
        If input = Nothing Or input = "" Then
            input = "Null"
        End If

        ' Convert the input string to a byte array and compute the hash.
        Dim md5Hasher As MD5 = MD5.Create()
        ' Encoding.Default is the system ANSI code page, so input containing non-ASCII characters
        ' can give a different hash on machines with a different code page.
        Dim data As Byte() = md5Hasher.ComputeHash(Encoding.Default.GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes and create a string.
        Dim sBuilder As StringBuilder = New StringBuilder()

        ' Loop through each byte of the hashed data and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            ' Format "x2" writes two lowercase hex digits per byte, so the 16 MD5 bytes become a
            ' 32-character string.
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string.
        Dim output As String = sBuilder.ToString()

        Select Case type
            ' The hex text holds only lowercase letters and digits, so the replacements that
            ' change it are e to $, 4 to j and 0 to n, and the result is prefixed with "5 ".
            Case 0
                output = output.Replace("A", "a")
                output = output.Replace("B", "c")
                output = output.Replace("C", "s")
                output = output.Replace("D", "d")
                output = output.Replace("e", "$")
                output = output.Replace("F", "f")
                output = output.Replace("4", "j")
                output = output.Replace("0", "n")
                output = "5 " & output
            Case 1
                ' Keeps the first 18 of the 32 hex characters and uppercases the letters a to f,
                ' giving 18 characters.
                output = output.Substring(0, 18)
                output = output.Replace("a", "A")
                output = output.Replace("b", "B")
                output = output.Replace("c", "C")
                output = output.Replace("d", "D")
                output = output.Replace("e", "E")
                output = output.Replace("f", "F")
            Case 2
                ' Takes the first 16 hex characters (8 bytes), uppercases them and puts 0x in
                ' front, giving "0x" followed by 16 characters, 18 in total.
                output = output.Substring(0, 16)
                output = output.ToUpper
                output = "0x" & output
                ' Working from the end backwards leaves the indexes still to be visited unshifted
                ' by earlier inserts; the pass goes 18, 16, ..., 4, so " 0x" goes before each pair
                ' from the second on and once more at the very end.
                For i = output.Length To 4 Step -2
                    output = output.Insert(i, " 0x")
                Next
                ' The string is now 4 + 7*5 + 3 = 42 characters; cutting it to 39 drops the
                ' trailing " 0x" and leaves eight "0xHH" groups separated by spaces.
                output = output.Substring(0, 39)
            Case Else
                'nothing to do
        End Select
        Return output
    End Function

    Private Sub tsmiHelpicon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click, tsmiHelpicon.Click
        MsgBox("Quick Start Instructions" & vbCr & vbCr & _
               " - Drag icons to the map" & vbCr & _
               " - Hold down right mouse button to drag connections between icons" & vbCr & _
               " - Double click icons or connections to edit" & vbCr & _
               " - Right click icons in the library to replace the selected icon")
    End Sub

    ''' <summary>
    ''' Device IDs count per type (PCs 0-24), so the icon is matched on type and ID among used slots.
    ''' </summary>
    Function getIconinMapID(ByVal ID As Integer, ByVal type As Integer) As Integer
        ' When no used slot matches, the loop ends with i = 32, one past the last devinmap index,
        ' so callers must check for 32 before indexing with the result.
        Dim i As Integer = 0
        Do
            If devinmap(i).ID <> -1 And devinmap(i).Type = type And devinmap(i).VnetdevID = ID Then
                Exit Do
            End If
            i = i + 1
        Loop Until i = 32
        Return i
    End Function

    ''' <summary>
    ''' Returns "" when no slot matches, which cannot be told apart from a matching icon whose name
    ''' is empty.
    ''' </summary>
    Function getIconinMapName(ByVal ID As Integer, ByVal type As Integer) As String
        Dim i As Integer = 0
        Do
            If devinmap(i).ID <> -1 And devinmap(i).Type = type And devinmap(i).VnetdevID = ID Then
                Return devinmap(i).Name
            End If
            i = i + 1
        Loop Until i = 32
        Return ""
    End Function

    Private Sub TSMI_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSMI_Close.Click
        Me.Close()
    End Sub

    Private Sub AboutTSMI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTSMI.Click
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Yes saves and then opens, No opens without saving, and Cancel or closing the prompt leaves
    ''' the current map untouched.
    ''' </summary>
    Private Sub OpenMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click, ToolStripButton6.Click
        'See if our document has changed
        If mapSaved = False Then
            'Prompt the user to save
            Dim dlgResult As DialogResult = MsgBox("Save changes to map " & strNewDocName & "?", MsgBoxStyle.YesNoCancel, "Zenvitra")
            'If yes, save. If no, discard changes
            If dlgResult = Windows.Forms.DialogResult.Yes Then
                SaveMap(False)
                OpenMap()
            ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                OpenMap()
            End If
        Else
            'No changes made, Open new form
            OpenMap()
        End If
    End Sub

    ''' <summary>
    ''' Same prompt flow as Open: Yes saves before NewMap, No discards, Cancel keeps the current
    ''' map.
    ''' </summary>
    Private Sub NewMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click, ToolStripButton1.Click
        'See if our document has changed
        If mapSaved = False Then
            'Prompt the user to save
            Dim dlgResult As DialogResult = MsgBox("Save changes to map " & strNewDocName & "?", MsgBoxStyle.YesNoCancel, "Zenvitra")
            'If yes, save. If no, discard changes
            If dlgResult = Windows.Forms.DialogResult.Yes Then
                SaveMap(False)
                NewMap()
            ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                NewMap()
            End If
        Else
            'No changes made, Open new form
            NewMap()
        End If
    End Sub

    Private Sub SaveMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click, ToolStripButton8.Click
        SaveMap(False)
    End Sub

    Private Sub Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSaveImage.Click, ToolStripMenuItem15.Click

        Dim exportx As Boolean
        Dim exportable As Boolean = False

        ' Yes crops the image around the icons, No exports the full map area with its title, and
        ' Cancel leaves before any dialog appears.
        Dim dlgResult As DialogResult = MsgBox("Save cropped output? (suitable for forum posts)", MsgBoxStyle.YesNoCancel, "Zenvitra")
        If dlgResult = Windows.Forms.DialogResult.Yes Then
            exportx = True
        ElseIf dlgResult = Windows.Forms.DialogResult.No Then
            exportx = False
        ElseIf dlgResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Try

            SaveFileDialog1.Title = "Export Network Map to Image"
            SaveFileDialog1.FileName = strNewDocName
            SaveFileDialog1.DefaultExt = "png"
            SaveFileDialog1.Filter = "PNG (*.png)|*.png|JPEG (*.jpg;*.jpeg;*.jpe;*.jfif)|*.jpg|GIF (*.gif)|*.gif|BMP (*.bmp)|*.bmp|All files (*.*)|*.*"

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim max_x As Integer = pbMap.Width
                Dim max_y As Integer = pbMap.Height
                Dim min_x As Integer = 0
                Dim min_y As Integer = 0

                ' In the crop pass, max_x and max_y end up holding the smallest icon X and Y,
                ' while min_x and min_y hold the largest. Each starts at the far edge so that any
                ' icon can replace it.
                If exportx Then
                    Dim iDev As Integer
                    For iDev = 0 To 31
                        If devinmap(iDev).ID <> -1 Then
                            exportable = True
                            If devinmap(iDev).Pos.X < max_x Then max_x = devinmap(iDev).Pos.X
                            If devinmap(iDev).Pos.X > min_x Then min_x = devinmap(iDev).Pos.X
                            If devinmap(iDev).Pos.Y < max_y Then max_y = devinmap(iDev).Pos.Y
                            If devinmap(iDev).Pos.Y > min_y Then min_y = devinmap(iDev).Pos.Y
                        End If
                    Next
                    ' Pos is an icon's top-left corner, so the far side gets 110 pixels of margin
                    ' to cover the icon body past its corner and the near side gets 50. For
                    ' example, icons at X 200 and 500 give max_x 150 and min_x 610, a bitmap 460
                    ' pixels wide.
                    max_x = max_x - 50
                    min_x = min_x + 110
                    max_y = max_y - 50
                    min_y = min_y + 110
                    ' The clamps keep the crop inside the map picture box, so it never reaches
                    ' before 0 or past its width and height.
                    If max_x < 0 Then max_x = 0
                    If min_x > pbMap.Width Then min_x = pbMap.Width
                    If max_y < 0 Then max_y = 0
                    If min_y > pbMap.Height Then min_y = pbMap.Height
                Else
                    ' Without cropping, the whole picture box is used and an empty map can still
                    ' be exported.
                    max_x = 0
                    min_x = pbMap.Width
                    max_y = 0
                    min_y = pbMap.Height
                    exportable = True
                End If

                ' This stays False only in crop mode when no slot holds an icon, so no zero-sized
                ' bitmap is ever built.
                If exportable = False Then
                    MessageBox.Show("No icons in map, nothing to save")
                Else

                    ' The bitmap size is the crop extent. Every draw below subtracts max_x and
                    ' max_y to move map coordinates into bitmap coordinates, and both are 0
                    ' without cropping.
                    exp_Bitmap = New Bitmap(min_x - max_x, min_y - max_y)
                    exp_Graphics = Graphics.FromImage(exp_Bitmap)
                    exp_Graphics.CompositingQuality = CompositingQuality.AssumeLinear
                    exp_Graphics.SmoothingMode = SmoothingMode.AntiAlias
                    exp_Graphics.PixelOffsetMode = PixelOffsetMode.Half
                    exp_Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
                    exp_Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic

                    ' Fills the bitmap with the map's back color first, so areas not covered by
                    ' the background image match the screen.
                    Dim Zbrush As New SolidBrush(pbMap.BackColor)
                    Using fillRegion As New Region(New Rectangle(0, 0, exp_Bitmap.Width, exp_Bitmap.Height))
                        exp_Graphics.FillRegion(Zbrush, fillRegion)
                    End Using
                    Zbrush.Dispose()

                    ' Create background
                    If pbMap.BackgroundImage IsNot Nothing Then
                        ' Drawing the background at the negated crop origin shows the same part of
                        ' it that lies under the cropped area.
                        exp_Graphics.DrawImage(pbMap.BackgroundImage, -max_x, -max_y)
                    End If

                    temp = exp_Graphics.MeasureString(strNewDocName, fntMapTitle)
                    temp2 = temp.Width / 2
                    ' The title is centered on the picture box width, which equals the bitmap
                    ' width only in the uncropped case, so it is drawn only then.
                    If exportx = False Then
                        exp_Graphics.DrawString(strNewDocName, fntMapTitle, Brushes.Black, pbMap.Size.Width / 2 - temp2, 10)
                    End If

                    ' Type 18 icons are drawn as filled, outlined ellipses before anything else,
                    ' so connection lines and icons appear on top of them.
                    For ipub = 0 To 31
                        If (devinmap(ipub).ID <> -1) AndAlso (devinmap(ipub).Type = 18) Then
                            ConnPen.Color = Color.DimGray
                            exp_Graphics.FillEllipse(zoneBrush, devinmap(ipub).Pos.X - max_x, devinmap(ipub).Pos.Y - max_y, devinmap(ipub).Size.Width, devinmap(ipub).Size.Height)
                            exp_Graphics.DrawEllipse(ConnPen, devinmap(ipub).Pos.X - max_x, devinmap(ipub).Pos.Y - max_y, devinmap(ipub).Size.Width, devinmap(ipub).Size.Height)
                        End If
                    Next

                    ' Lines are drawn in one pass and all labels in a second pass, so no label is
                    ' covered by a line drawn later. Rows with a null connID are skipped in both
                    ' passes.
                    If connDS.Connections.Rows.Count > 0 Then
                        For ipub = 0 To connDS.Connections.Rows.Count - 1
                            ' for every Connection existing
                            ' Draw Connection from device A to device B

                            xRow = DirectCast(connDS.Connections.Rows(ipub), MapFile.ConnectionsRow)

                            If xRow.IsconnIDNull = False Then
                                ConnPen.Color = Color.FromArgb(CType(xRow.ConnColorR, Integer), CType(xRow.ConnColorG, Integer), CType(xRow.ConnColorB, Integer))
                                ConnPen.DashStyle = CType(xRow.ConnStyle, DashStyle)
                                ConnPen.Width = xRow.ConnWidth

                                ' The semi-transparent shadow goes down first, and the colored
                                ' line from the row's stored color, dash style and width is drawn
                                ' over it.
                                exp_Graphics.DrawLine(shadowPen, xRow.connPosaX - max_x, xRow.connPosaY - max_y, xRow.connPosbX - max_x, xRow.connPosbY - max_y)
                                exp_Graphics.DrawLine(ConnPen, xRow.connPosaX - max_x, xRow.connPosaY - max_y, xRow.connPosbX - max_x, xRow.connPosbY - max_y)

                            End If
                        Next

                        exp_Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

                        For ipub = 0 To connDS.Connections.Rows.Count - 1
                            ' for every Connection existing
                            ' Draw Connection from device A to device B

                            xRow = DirectCast(connDS.Connections.Rows(ipub), MapFile.ConnectionsRow)

                            If xRow.IsconnIDNull = False Then
                                If (Not xRow.IsNameNull) AndAlso (Not (xRow.Name = "")) Then
                                    ' Every label saves the graphics state, translates to its
                                    ' anchor, rotates by the connection angle and restores
                                    ' afterwards, so each label's transform does not carry over to
                                    ' the next.
                                    rotState = exp_Graphics.Save

                                    temp = exp_Graphics.MeasureString(xRow.Name, fntConnsTitle)
                                    temp2 = temp.Width / 2

                                    ' Between -90 and 90 degrees the rotated text reads left to
                                    ' right. Outside that range an extra translate and a
                                    ' 180-degree turn keep it from appearing upside down.
                                    If xRow.Rotangle >= -90 And xRow.Rotangle <= 90 Then
                                        exp_Graphics.TranslateTransform(xRow.CenterX - max_x, xRow.CenterY - max_y)
                                        exp_Graphics.RotateTransform(xRow.Rotangle)

                                        exp_Graphics.DrawString(xRow.Name, fntConnsTitle, Brushes.DarkSlateGray, -temp2, 2)

                                    Else
                                        exp_Graphics.TranslateTransform(xRow.CenterX - max_x, xRow.CenterY - max_y)
                                        exp_Graphics.RotateTransform(xRow.Rotangle)

                                        temp3 = temp.Height / 2
                                        exp_Graphics.TranslateTransform(temp2 + 32, temp3 - 14)
                                        exp_Graphics.RotateTransform(180)
                                        exp_Graphics.DrawString(xRow.Name, fntConnsTitle, Brushes.DarkSlateGray, temp2, -20)
                                    End If
                                    exp_Graphics.Restore(rotState)
                                End If

                                ' Port a labels are anchored at the A endpoint of the line, with
                                ' the optional port label drawn as a second line under the port
                                ' name.
                                If (Not xRow.IsportaNull) AndAlso (Not (xRow.porta = "")) Then
                                    rotState = exp_Graphics.Save

                                    If xRow.Rotangle >= -90 And xRow.Rotangle <= 90 Then
                                        exp_Graphics.TranslateTransform(xRow.connPosaX - max_x, xRow.connPosaY - max_y)
                                        exp_Graphics.RotateTransform(xRow.Rotangle)
                                        exp_Graphics.DrawString(xRow.porta, fntPorts, Brushes.DarkSlateGray, 29, -14)
                                        If Not (xRow.portaLabel = "") Then
                                            exp_Graphics.DrawString(xRow.portaLabel, fntPorts, Brushes.DarkSlateGray, 29, 6)
                                        End If
                                    Else
                                        exp_Graphics.TranslateTransform(xRow.connPosaX - max_x, xRow.connPosaY - max_y)
                                        exp_Graphics.RotateTransform(xRow.Rotangle)

                                        temp = exp_Graphics.MeasureString(xRow.porta, fntPorts)
                                        temp2 = temp.Width / 2
                                        temp3 = temp.Width

                                        exp_Graphics.TranslateTransform(temp2 + 32, -7)
                                        exp_Graphics.RotateTransform(180)
                                        exp_Graphics.DrawString(xRow.porta, fntPorts, Brushes.DarkSlateGray, 4 - temp2, -6)
                                        If Not (xRow.portaLabel = "") Then
                                            temp = exp_Graphics.MeasureString(xRow.portaLabel, fntPorts)
                                            ' In the flipped case the port label is right-aligned
                                            ' on the port name's center, and it is raised by the
                                            ' font size so it sits on the other side of the line.
                                            exp_Graphics.DrawString(xRow.portaLabel, fntPorts, Brushes.DarkSlateGray, -temp.Width + temp2, -16 - fntPorts.SizeInPoints)
                                        End If
                                    End If
                                    exp_Graphics.Restore(rotState)
                                End If

                                ' Port b labels are anchored at the B endpoint and placed on the
                                ' line's inner side, so in the upright case the text is shifted
                                ' left by its own width plus 34.
                                If (Not xRow.IsportbNull) AndAlso (Not (xRow.portb = "")) Then
                                    rotState = exp_Graphics.Save()

                                    rotangle = xRow.Rotangle

                                    If rotangle >= -90 And rotangle <= 90 Then
                                        exp_Graphics.TranslateTransform(xRow.connPosbX - max_x, xRow.connPosbY - max_y)
                                        exp_Graphics.RotateTransform(rotangle)
                                        temp = exp_Graphics.MeasureString(xRow.portb, fntPorts)
                                        temp2 = temp.Width / 2
                                        temp3 = 14
                                        exp_Graphics.DrawString(xRow.portb, fntPorts, Brushes.DarkSlateGray, -temp.Width - 34, -temp3)

                                        If Not (xRow.portbLabel = "") Then
                                            temp = exp_Graphics.MeasureString(xRow.portbLabel, fntPorts)
                                            temp2 = temp.Width / 2
                                            exp_Graphics.DrawString(xRow.portbLabel, fntPorts, Brushes.DarkSlateGray, -temp.Width - 34, 6)
                                        End If

                                    Else
                                        exp_Graphics.TranslateTransform(xRow.connPosbX - max_x, xRow.connPosbY - max_y)
                                        exp_Graphics.RotateTransform(rotangle)
                                        temp = exp_Graphics.MeasureString(xRow.portb, fntPorts)
                                        temp2 = temp.Width / 2
                                        temp3 = 6

                                        exp_Graphics.TranslateTransform(temp2 + 32, -7)
                                        exp_Graphics.RotateTransform(180)
                                        exp_Graphics.DrawString(xRow.portb, fntPorts, Brushes.DarkSlateGray, temp2 + 57, -temp3)

                                        If Not (xRow.portbLabel = "") Then
                                            exp_Graphics.DrawString(xRow.portbLabel, fntPorts, Brushes.DarkSlateGray, temp2 + 57, -16 - fntPorts.SizeInPoints)
                                        End If
                                    End If
                                    exp_Graphics.Restore(rotState)
                                End If

                            End If
                        Next
                    End If

                    ' Icons are drawn last so they sit above zones and lines. Types 17 and 18 get
                    ' no image here, since type 18 was already drawn as an ellipse.
                    exp_Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    ' Let's now output the icons on the bitmap
                    For ipub = 0 To 31

                        ' for every device existing

                        If (devinmap(ipub).ID <> -1) And (devinmap(ipub).Type <> 17) AndAlso (devinmap(ipub).Type <> 18) Then
                            'We draw the image of the device at its position
                            exp_Graphics.DrawImage(devinmap(ipub).Image, devinmap(ipub).Pos.X - max_x, devinmap(ipub).Pos.Y - max_y, devinmap(ipub).Size.Width, devinmap(ipub).Size.Height)
                        End If

                        ' The name is placed under the icon at its horizontal center. Type 6 uses
                        ' an offset of -37, which raises its name into the lower part of the icon
                        ' area.
                        If (devinmap(ipub).Name <> "") Then
                            ' We get half of the icon width, so that we can center the text
                            temp2 = devinmap(ipub).Size.Width / 2
                            yoffset = 1
                            If devinmap(ipub).Type = 6 Then yoffset = -37
                            exp_Graphics.DrawString(devinmap(ipub).Name, fntIconsTitle, Brushes.Black, (devinmap(ipub).Pos.X + temp2) - max_x, devinmap(ipub).Pos.Y + devinmap(ipub).Size.Height + yoffset - max_y, formatCenter)
                        End If

                        ' The sub label goes below the name, lowered by the title font's point
                        ' size so the two lines do not overlap.
                        If (devinmap(ipub).SubLabel <> "") Then
                            temp2 = devinmap(ipub).Size.Width / 2
                            yoffset = 5
                            exp_Graphics.DrawString(devinmap(ipub).SubLabel, fntPorts, Brushes.Black, (devinmap(ipub).Pos.X + temp2) - max_x, devinmap(ipub).Pos.Y + devinmap(ipub).Size.Height + yoffset + fntIconsTitle.SizeInPoints - max_y, formatCenter)
                        End If

                        ' The top label sits above the icon, raised by the title font size plus 6
                        ' pixels.
                        If (devinmap(ipub).TopLabel <> "") Then
                            temp2 = devinmap(ipub).Size.Width / 2
                            yoffset = 6
                            exp_Graphics.DrawString(devinmap(ipub).TopLabel, fntIconsTitle, Brushes.Black, (devinmap(ipub).Pos.X + temp2) - max_x, devinmap(ipub).Pos.Y - fntIconsTitle.SizeInPoints - yoffset - max_y, formatCenter)
                        End If

                    Next

                    ' The format follows the file ending, in any letter case. A name ending in
                    ' anything else writes no file and shows a message. TIFF is only reachable
                    ' by typing a ".tif" name under All files.
                    Dim saveName As String = SaveFileDialog1.FileName.ToLowerInvariant()
                    If saveName.EndsWith("jpg") OrElse saveName.EndsWith("jpeg") OrElse saveName.EndsWith("jpe") OrElse saveName.EndsWith("jfif") Then
                        SaveJpeg(SaveFileDialog1.FileName, exp_Bitmap, 100)
                    ElseIf saveName.EndsWith("bmp") Then
                        exp_Bitmap.Save(SaveFileDialog1.FileName, ImageFormat.Bmp)
                    ElseIf saveName.EndsWith("png") Then
                        exp_Bitmap.Save(SaveFileDialog1.FileName, ImageFormat.Png)
                    ElseIf saveName.EndsWith("gif") Then
                        exp_Bitmap.Save(SaveFileDialog1.FileName, ImageFormat.Gif)
                    ElseIf saveName.EndsWith("tif") Then
                        exp_Bitmap.Save(SaveFileDialog1.FileName, ImageFormat.Tiff)
                    Else
                        MessageBox.Show("Unknown image file ending, nothing was saved.")
                    End If
                    ' The graphics object and the bitmap are released after every format branch,
                    ' including the unknown ending.
                    exp_Graphics.Dispose()
                    exp_Bitmap.Dispose()

                End If
            End If
        Catch ex As Exception
            ' Any exception in the dialog, rendering or save, not only a permission error, leads
            ' to this same message.
            MessageBox.Show("There was a problem saving the file.Check the file permissions.")
        End Try
    End Sub

    ''' <summary>
    ''' Quality outside 0 to 100 throws before any encoding starts.
    ''' </summary>
    Public Shared Sub SaveJpeg(ByVal path As String, ByVal img As Image, ByVal quality As Long)

        If (quality < 0 OrElse quality > 100) Then _
        Throw New ArgumentOutOfRangeException("quality must be between 0 and 100.")

        ' Passing quality as a Long selects the EncoderParameter overload with a 64-bit value, the
        ' type the JPEG encoder's quality parameter expects.
        Dim qualityParam As New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, quality)
        Dim jpegCodec As ImageCodecInfo = GetEncoderInfo("image/jpeg")

        Dim encoderParams As New EncoderParameters(1)
        encoderParams.Param(0) = qualityParam
        img.Save(path, jpegCodec, encoderParams)
    End Sub

    ''' <summary> 
    ''' Returns the image codec with the given mime type 
    ''' </summary> 
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        ' Get image codecs for all image formats 
        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageEncoders()
        ' Find the correct image codec 
        Dim i As Integer
        ' Returns the first installed encoder whose MIME type matches exactly, or Nothing when
        ' there is none.
        For i = 0 To codecs.Length - 1
            If codecs(i).MimeType = mimeType Then
                Return codecs(i)
            End If
        Next i
        Return Nothing
    End Function

    Private Sub TSMI_subnetcalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Todo: Subnet Calculator...", MsgBoxStyle.Information, "")
    End Sub

    ''' <summary>
    ''' Walks every Map/Icons node of xmlMapDoc, reading its guid attribute and its code, title,
    ''' installeddate, lastaccesseddate, installationfile and vendor children into local variables,
    ''' and returns how many such nodes there are.
    ''' </summary>
    Private Function InitializeLabDGV() As Integer

        Try
            ' A missing attribute or child simply leaves its variable at Nothing.
            Dim xNodeList As XmlNodeList = xmlMapDoc.SelectNodes("//Map/Icons")
            If xNodeList.Count > 0 Then
                For Each xNode As XmlNode In xNodeList
                    Dim strGuid As String = Nothing
                    Dim code As String = Nothing
                    Dim vendor As String = Nothing
                    Dim title As String = Nothing
                    Dim inst As DateTime = Nothing
                    Dim lastaccessed As DateTime = Nothing
                    Dim fn As String = Nothing
                    Dim attrib As XmlAttribute
                    Dim ChildNode As XmlNode

                    attrib = xNode.Attributes("guid")
                    If attrib IsNot Nothing Then
                        strGuid = attrib.InnerText
                    End If

                    ChildNode = xNode.SelectSingleNode("code")
                    If Not ChildNode Is Nothing Then
                        code = ChildNode.InnerText
                    End If

                    ChildNode = xNode.SelectSingleNode("title")
                    If Not ChildNode Is Nothing Then
                        title = ChildNode.InnerText
                    End If

                    ChildNode = xNode.SelectSingleNode("installeddate")
                    If Not ChildNode Is Nothing Then
                        ' Convert.ToDateTime parses with the current culture. A date that does not
                        ' parse throws, and the Catch then returns 0 for the whole call.
                        inst = Convert.ToDateTime(ChildNode.InnerText)
                    End If

                    ChildNode = xNode.SelectSingleNode("lastaccesseddate")
                    If Not ChildNode Is Nothing Then
                        lastaccessed = Convert.ToDateTime(ChildNode.InnerText)
                    End If

                    ChildNode = xNode.SelectSingleNode("installationfile")
                    If Not ChildNode Is Nothing Then
                        fn = ChildNode.InnerText
                    End If

                    ChildNode = xNode.SelectSingleNode("vendor")
                    If Not ChildNode Is Nothing Then
                        vendor = ChildNode.InnerText
                    End If

                Next
            End If
            ' The count of Icons nodes is returned, which is 0 when there are none.
            Return xNodeList.Count
        Catch ex As System.Exception
            Debug.WriteLine(ex.ToString)
            Return 0
        Finally
            ' Finally runs on both the success path and the error path, so the map is repainted
            ' either way.
            pbMap.Invalidate()
        End Try

    End Function

    ''' <summary>
    ''' Lets the user pick a .vnm file and loads it through LoadMap, with WaitingDialog shown while
    ''' loading. A failed load clears the map and reports the error.
    ''' </summary>
    Private Sub OpenMap()

        OpenFileDialog1.Title = "Open Network Map"
        OpenFileDialog1.FileName = "*.vnm"
        OpenFileDialog1.Filter = "Virtual Network Maps (*.vnm)|*.vnm"

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fInfo As FileInfo = New FileInfo(OpenFileDialog1.FileName)
            ' If the chosen file no longer exists, the waiting dialog is closed without loading
            ' anything.
            If fInfo.Exists Then
                WaitingDialog.Show()
                WaitingDialog.progress = 0
                Dim bResult As Boolean = LoadMap(OpenFileDialog1.FileName)

                If bResult = True Then
                    panMap.AllowDrop = True
                    pbMap.BringToFront()
                    pbMap.Show()
                    WaitingDialog.Close()
                Else
                    ' After a failed load the map is cleared, so no partly loaded state remains on
                    ' screen.
                    ClearMap()
                    WaitingDialog.progress = 10
                    WaitingDialog.Close()
                    MsgBox("Failed loading map file, Cleared Map", MsgBoxStyle.Critical, "Zenvitra")
                End If
            Else
                WaitingDialog.progress = 10
                WaitingDialog.Close()
            End If
            ' Runs after any OK in the dialog, whether the load succeeded, failed or the file was
            ' missing, so ChangeSaveState(True) is called in all three cases.
            pbMap.Invalidate()
            Call ChangeSaveState(True)
        End If

    End Sub

End Class
