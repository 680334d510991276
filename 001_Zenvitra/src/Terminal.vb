''' <summary>
''' Console window of a router or switch, the sibling of pcConsole.
''' Opening (Form1): take a slot t of Form1.terminal that is Nothing or IsDisposed, then
'''   terminal(t) = New Zenvitra.Terminal(devinmap(n).Type, devinmap(n).VnetdevID, t)
'''   terminal(t).Show()
''' (icon Type 0 is DevType_enum.Router, 1 is Switch). The slot must be set before Show: Load calls the device's
''' NewTermSession(t, 0), which writes the "Press RETURN to get started." banner to Form1.terminal(t).
''' The device is Form1.router(deviceID) or Form1.switch(deviceID).
''' Contract with the device's parser (PSign is promptsign, termID is ID):
''' - Enter: after SessionStart, prints CrLf & hostname & ">" and clears SessionStart. Otherwise a
'''   non-blank line goes to history and to ParseCommand(line, promptsign, ID); blank lines are
'''   not sent. Then, unless busy, SessionStart is set again or "-- More --" is pending, the
'''   Terminal prints CrLf & hostname & promptsign. The device prints only its output (each part
'''   beginning with CrLf) and changes mode by setting Form1.terminal(termID).promptsign.
''' - "?": echoes "?" and calls HelpQ(line, promptsign, ID) with the line typed before the "?"
'''   (a trailing space means "next word"). Then, unless busy, prints CrLf & prompt & line again.
''' - Tab: calls CompleteCommand(line, promptsign, ID) and prints nothing; the device writes the
'''   completed line back with Form1.terminal(termID).ReplaceLine(text), or leaves it.
''' - TermOutput pages: Space shows the next page, Enter one line, any other key ends; the prompt
'''   follows the last page.
''' </summary>
Public Class Terminal

    Dim mouseOffset As Point                'mouseoffset
    Dim isMouseDown As Boolean              'must move the form with mouse

    Private _termID As Integer
    Private _deviceID As Integer
    Private _devicetype As DevType_enum
    Private _termsize As Integer
    Private _historysize As Integer
    Private _busy As Boolean
    Private _SessionStart As Boolean
    Private _promptsign As String = ">"
    Private _termlength As Integer
    Private _Command As String
    Private _output1 As String              'rest of a paged output
    Private _more As Boolean                '"-- More --" is waiting for a key
    Public strHistory As String()           'slot 0 holds the newest command
    Public historypos As Integer = -1       '-1 is the line being typed

    Public Enum DevType_enum
        Router
        [Switch]
        PC
    End Enum

    Public Sub New(ByVal devicetype As DevType_enum, ByVal deviceID As Integer, ByVal ID As Integer)
        Me.devicetype = devicetype
        Me.deviceID = deviceID
        Me.ID = ID
        Me.termsize = 22
        Me.historysize = My.Settings.History
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Property ID() As Integer
        Get
            Return _termID
        End Get
        Set(ByVal Value As Integer)
            _termID = Value
        End Set
    End Property

    Public Property deviceID() As Integer
        Get
            Return _deviceID
        End Get
        Set(ByVal Value As Integer)
            _deviceID = Value
        End Set
    End Property

    Public Property devicetype() As DevType_enum
        Get
            Return _devicetype
        End Get
        Set(ByVal Value As DevType_enum)
            _devicetype = Value
        End Set
    End Property

    Public Property termsize() As Integer
        Get
            Return _termsize
        End Get
        Set(ByVal Value As Integer)
            _termsize = Value
        End Set
    End Property

    Public Property historysize() As Integer
        Get
            Return _historysize
        End Get
        Set(ByVal Value As Integer)
            _historysize = Value
            ReDim Preserve strHistory(Value - 1)
        End Set
    End Property

    Public Property termlength() As Integer
        Get
            Return _termlength
        End Get
        Set(ByVal Value As Integer)
            _termlength = Value
        End Set
    End Property

    Public Property busy() As Boolean
        Get
            Return _busy
        End Get
        Set(ByVal Value As Boolean)
            _busy = Value
        End Set
    End Property

    Public Property SessionStart() As Boolean
        Get
            Return _SessionStart
        End Get
        Set(ByVal Value As Boolean)
            _SessionStart = Value
        End Set
    End Property

    Public Property promptsign() As String
        Get
            Return _promptsign
        End Get
        Set(ByVal Value As String)
            _promptsign = Value
        End Set
    End Property

    ''' <summary>
    ''' Form1.router(deviceID) or Form1.switch(deviceID), called late bound.
    ''' </summary>
    Private ReadOnly Property device() As Object
        Get
            If devicetype = DevType_enum.Switch Then
                Return Form1.switch(deviceID)
            End If
            Return Form1.router(deviceID)
        End Get
    End Property

    Private Sub Terminal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelTitle.Text = device.hostname & " - Terminal session"
        Me.Text = LabelTitle.Text
        device.NewTermSession(ID, 0)
        termlength = TextBoxConsole.Text.Length
    End Sub

    Private Sub Terminal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
        TextBoxConsole.Focus()
    End Sub

    Private Sub TextBoxConsole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxConsole.Click
        If TextBoxConsole.SelectionStart < termlength Then
            TextBoxConsole.SelectionStart = termlength
        End If
    End Sub

    Private Sub TextBoxConsole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxConsole.KeyDown
        If busy = True Then                     'no keyboard input while a ping or reload runs
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If
        If _more Then                           'a key answers "-- More --"
            e.SuppressKeyPress = True
            If e.KeyCode = Keys.Space Then
                MorePage(termsize)
            ElseIf e.KeyCode = Keys.Enter Then
                MorePage(1)
            Else
                _output1 = ""
                MorePage(0)
            End If
            Exit Sub
        End If
        If TextBoxConsole.Text.Length > 50000 Then      'prevent overload in memory
            TextBoxConsole.Text = TextBoxConsole.Text.Substring(30000)
            termlength = termlength - 30000
            TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
        End If

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
            _Command = TextBoxConsole.Text.Substring(termlength)
            If SessionStart Then                'first Enter after "Press RETURN to get started."
                SessionStart = False
                promptsign = ">"
            ElseIf _Command.Trim <> "" Then
                addHistory(_Command)
                device.ParseCommand(_Command, promptsign, ID)
            End If
            If Not SessionStart And Not _more Then Newline()
        ElseIf e.KeyCode = Keys.Tab Then
            e.SuppressKeyPress = True
            device.CompleteCommand(TextBoxConsole.Text.Substring(termlength), promptsign, ID)
        ElseIf e.KeyCode = Keys.Back Or e.KeyCode = Keys.Left Then
            If TextBoxConsole.SelectionStart < termlength + 1 Then    'don't remove or pass the prompt
                e.SuppressKeyPress = True
            End If
        ElseIf e.KeyCode = Keys.Up Then         'history back
            e.SuppressKeyPress = True
            If historypos < historysize - 1 AndAlso strHistory(historypos + 1) <> Nothing Then
                historypos = historypos + 1
                ReplaceLine(strHistory(historypos))
            End If
        ElseIf e.KeyCode = Keys.Down Then       'history forward, past slot 0 to an empty line
            e.SuppressKeyPress = True
            If historypos > -1 Then
                historypos = historypos - 1
                If historypos = -1 Then ReplaceLine("") Else ReplaceLine(strHistory(historypos))
            End If
        End If
    End Sub

    Private Sub TextBoxConsole_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxConsole.KeyPress
        If e.KeyChar = "?"c Then                'instant help on the line typed so far
            e.Handled = True
            _Command = TextBoxConsole.Text.Substring(termlength)
            TextBoxConsole.AppendText("?")
            device.HelpQ(_Command, promptsign, ID)
            If Not busy And Not _more Then
                Newline()
                TextBoxConsole.AppendText(_Command)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints CrLf and the prompt (hostname and promptsign) unless busy; typing starts after it.
    ''' </summary>
    Public Sub Newline()
        Try
            If Not busy Then
                TextBoxConsole.AppendText(vbCrLf & device.hostname & promptsign)
                termlength = TextBoxConsole.Text.Length
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the text typed after the prompt, for CompleteCommand and the history keys.
    ''' </summary>
    Public Sub ReplaceLine(ByVal text As String)
        TextBoxConsole.Text = TextBoxConsole.Text.Substring(0, termlength) & text
        TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
        TextBoxConsole.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' A log line from the device (already "hh:mm:ss: text" & CrLf). The prompt and the text typed
    ''' so far follow it again, unless busy, before RETURN or while "-- More --" waits.
    ''' </summary>
    Public Sub Notify(ByVal text As String)
        Try
            Dim line As String = TextBoxConsole.Text.Substring(termlength)
            TextBoxConsole.AppendText(vbCrLf & text)
            termlength = TextBoxConsole.Text.Length
            If Not busy And Not SessionStart And Not _more Then
                TextBoxConsole.AppendText(device.hostname & promptsign)
                termlength = TextBoxConsole.Text.Length
                TextBoxConsole.AppendText(line)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Paged output: termsize lines (a line is a CrLf and the text after it), then "-- More --".
    ''' </summary>
    Public Sub TermOutput(ByVal output As String)
        _output1 = output
        MorePage(termsize)
    End Sub

    ''' <summary>
    ''' Removes the "-- More --" marker and shows the next nrOfLines lines of _output1. When all is
    ''' shown after a key, the prompt follows.
    ''' </summary>
    Private Sub MorePage(ByVal nrOfLines As Integer)
        Dim newlinepos As Integer = -1
        If TextBoxConsole.Text.EndsWith(vbCrLf & "-- More --") Then
            TextBoxConsole.Text = TextBoxConsole.Text.Substring(0, TextBoxConsole.Text.Length - 12)
        End If
        ' The (nrOfLines + 1)th CrLf starts the first line that is not shown.
        For i As Integer = 0 To nrOfLines
            newlinepos = _output1.IndexOf(vbCrLf, newlinepos + 1, StringComparison.Ordinal)
            If newlinepos = -1 Then Exit For
        Next
        If newlinepos = -1 Then
            TextBoxConsole.AppendText(_output1)
            _output1 = ""
            If _more Then
                _more = False
                Newline()
            End If
        Else
            TextBoxConsole.AppendText(_output1.Substring(0, newlinepos) & vbCrLf & "-- More --")
            _output1 = _output1.Substring(newlinepos)
            _more = True
        End If
        TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
        TextBoxConsole.ScrollToCaret()
    End Sub

    Private Sub addHistory(ByVal command As String)
        ' Every entry moves one slot older; the oldest falls off the end.
        For i As Integer = historysize - 1 To 1 Step -1
            strHistory(i) = strHistory(i - 1)
        Next
        If historysize > 0 Then strHistory(0) = command
        historypos = -1
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub TextBoxConsole_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxConsole.MouseDown, Label1.MouseDown, Label3.MouseDown
        Me.BringToFront()
    End Sub

    Private Sub Terminal_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, LabelTitle.MouseDown
        Me.BringToFront()
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Form position minus click point keeps the grab point under the cursor.
            mouseOffset = New Point(Me.Location.X - Control.MousePosition.X, Me.Location.Y - Control.MousePosition.Y)
            isMouseDown = True
        End If
    End Sub

    Private Sub Terminal_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, LabelTitle.MouseMove
        If isMouseDown Then
            Dim p As Point = Control.MousePosition
            p.Offset(mouseOffset.X, mouseOffset.Y)

            If p.X < -500 Then              'keep terminal in frame, so that you can move it back
                p.X = -500
            ElseIf p.X > Form1.Width - 80 Then
                p.X = Form1.Width - 80
            End If

            If p.Y < 0 Then
                p.Y = 0
            ElseIf p.Y > Form1.Height - 80 Then
                p.Y = Form1.Height - 80
            End If

            Me.Location = p
        End If
    End Sub

    Private Sub Terminal_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, LabelTitle.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            isMouseDown = False
        End If
    End Sub

End Class
