Public Class GDIatansincosTest
    Dim pointA As PointF
    Dim pointB As PointF
    Dim pointClicked As PointF
    Dim pointTemp As PointF
    Dim pointBall As PointF
    Dim rotangle As Integer
    Dim SelectedConnPen As New Pen(Color.FromArgb(255, Color.SteelBlue), 2)
    Dim selectConn As Integer = -1
    Dim speed As Double
    Dim radians As Double
    Dim ConnPen As New Pen(Color.FromArgb(255, Color.Black), 2)
    Dim shadowPen As New Pen(Color.FromArgb(125, Color.Gray), 3)
    Dim imgBall As Bitmap

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        TimerX.Start()

        pointClicked = e.Location
        ' Only a right click moves the end point; any click tests for a hit on the line.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            pointB = e.Location
        End If
        pointBall = pointB
        pointTemp = pointB

        ' Atan2 takes Y first and screen Y grows downward, so pointB at (100, 100) from (0, 0)
        ' gives 0.785 radians, which CInt rounds to 45 degrees.
        radians = Math.Atan2(pointB.Y - pointA.Y, pointB.X - pointA.X)
        rotangle = CInt(radians * (180 / Math.PI))

        ' Between 0 and 180 degrees pointB lies below pointA, so the walk toward pointA lowers Y;
        ' otherwise the walk raises Y.
        If rotangle < 180 And rotangle > 0 Then

            While pointTemp.Y >= pointA.Y
                ' A hit is a click strictly within 4 pixels of the step point on both axes.
                If (pointClicked.X > pointTemp.X - 4) And (pointClicked.X < pointTemp.X + 4) And (pointClicked.Y > pointTemp.Y - 4) And (pointClicked.Y < pointTemp.Y + 4) Then
                    ConnPen.Dispose()
                    shadowPen.Dispose()
                    ConnPen = New Pen(Color.FromArgb(255, Color.Green), 3)
                    shadowPen = New Pen(Color.FromArgb(125, Color.Gray), 5)
                    Exit While
                    'this is to highlight the selected connection
                Else
                    ConnPen.Dispose()
                    shadowPen.Dispose()
                    ConnPen = New Pen(Color.FromArgb(255, Color.Black), 2)
                    shadowPen = New Pen(Color.FromArgb(125, Color.Gray), 3)
                End If

                ' Subtracting the direction moves from pointB back toward pointA.
                pointTemp.X = pointTemp.X - (speed * Math.Cos(radians))
                pointTemp.Y = pointTemp.Y - (speed * Math.Sin(radians))
            End While
        Else
            While pointTemp.Y <= pointA.Y And Math.Abs(pointTemp.X - pointB.X) <= Math.Abs(pointA.X - pointB.X)
                If (pointClicked.X > pointTemp.X - 4) And (pointClicked.X < pointTemp.X + 4) And (pointClicked.Y > pointTemp.Y - 4) And (pointClicked.Y < pointTemp.Y + 4) Then
                    ConnPen.Dispose()
                    shadowPen.Dispose()
                    ConnPen = New Pen(Color.FromArgb(255, Color.Green), 3)
                    shadowPen = New Pen(Color.FromArgb(125, Color.Gray), 5)
                    Exit While
                    'this is to highlight the selected connection
                Else
                    ConnPen.Dispose()
                    shadowPen.Dispose()
                    ConnPen = New Pen(Color.FromArgb(255, Color.Black), 2)
                    shadowPen = New Pen(Color.FromArgb(125, Color.Gray), 3)
                End If

                pointTemp.X = pointTemp.X - (speed * Math.Cos(radians))
                pointTemp.Y = pointTemp.Y - (speed * Math.Sin(radians))
            End While
        End If
        pointTemp = pointB

        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.AssumeLinear
        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        ConnPen.Alignment = Drawing2D.PenAlignment.Center

        ' The shadow is drawn first so the line covers it.
        e.Graphics.DrawLine(shadowPen, pointA, pointB)
        If selectConn = -1 Then
            e.Graphics.DrawLine(ConnPen, pointA, pointB)
        Else
            e.Graphics.DrawLine(ConnPen, pointA, pointB)
        End If
        Using labelFont As New Font("arial", 12, FontStyle.Bold)
            e.Graphics.DrawString(rotangle & " (" & radians & ")", labelFont, Brushes.Black, 10, 10)
        End Using
        e.Graphics.DrawImage(imgBall, pointBall.X - 4, pointBall.Y - 4)
    End Sub

    Private Sub GDIatansincosTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each step of the hit test and of the marker is 8 pixels, as on the map.
        speed = 8
        ' The marker is drawn once with the pen current at load, so later highlight pens leave it
        ' unchanged.
        imgBall = New Bitmap(11, 11)
        With Graphics.FromImage(imgBall)
            .FillRectangle(Brushes.PaleGreen, 1, 1, 11 - 2, 11 - 2)
            .DrawRectangle(ConnPen, 0, 0, 11 - 1, 11 - 1)
            .Dispose()
        End With
    End Sub

    Private Sub TimerX_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerX.Tick
        ' Each 33 ms tick moves the marker one step toward pointA.
        pointBall.X = pointBall.X - (speed * Math.Cos(radians))
        pointBall.Y = pointBall.Y - (speed * Math.Sin(radians))


        PictureBox1.Invalidate()
    End Sub
End Class
