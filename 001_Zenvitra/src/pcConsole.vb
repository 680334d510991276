Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class pcConsole

    Dim mouseOffset As Point                'mouseoffset
    Dim isMouseDown As Boolean              'must move the form with mouse
    Dim EscKeyDown As Boolean = False       'not used

    Private _pcConsoleID As Integer
    Private _pcID As Integer
    Private _termsize As Integer
    Private _prompt As String = "C:\>"      'initialize variables
    Private strConsole As String
    Private _Command As String
    Private _output1 As String
    Public strHistory As String()
    Public _historypos As Integer
    Private _termlength As Integer
    Private _busy As Boolean
    Private LineMode As String
    Private histDir As String

    Dim shintinfo As String

    Dim charpos, y, i As Integer

    Dim intLines As Integer

    Public Sub New(ByVal ID As Integer, ByVal pc As Integer)
        Me.ID = ID
        Me.pc = pc
        ' TermOutput appends at most this many lines of a longer output.
        Me.termsize = 22
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.MouseDown, AddressOf Terminal_MouseDown
        ' lblTitle_MouseDown has no Handles clause, so it is wired here.
        AddHandler lblTitle.MouseDown, AddressOf lblTitle_MouseDown
    End Sub

    Public Property ID() As Integer             'properties should really not be public...
        Get
            Return _pcConsoleID
        End Get
        Set(ByVal Value As Integer)
            _pcConsoleID = Value
        End Set
    End Property

    Public Property pc() As Integer
        Get
            Return _pcID
        End Get
        Set(ByVal Value As Integer)
            _pcID = Value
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

    Public Property termlength() As Integer
        Get
            Return _termlength
        End Get
        Set(ByVal Value As Integer)
            _termlength = Value
        End Set
    End Property

    Public Property historypos() As Integer
        Get
            Return _historypos
        End Get
        Set(ByVal Value As Integer)
            _historypos = Value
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


    Private Sub Terminal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        TextBoxConsole.Focus()
    End Sub

    Private Sub Terminal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then          'pressing enter makes a new newline 'C:\>'
            TextBoxConsole.AppendText(vbCrLf + _prompt)
            termlength = TextBoxConsole.Text.Length
            e.SuppressKeyPress = True
            TextBoxConsole.Focus()
        End If

    End Sub

    Private Sub TextBoxConsole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxConsole.Click
        If TextBoxConsole.SelectionStart < termlength Then
            TextBoxConsole.SelectionStart = termlength
        End If
    End Sub


    Private Sub TextBoxConsole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxConsole.KeyDown
        If busy = True Then                     'if pc is busy than add no more keyboard input
            ' Suppressing the key press also stops KeyPress, so a suppressed Enter never reaches
            ' Newline.
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If
        If TextBoxConsole.Text.Length > 50000 Then      'prevent overload in memory, for some reason app hangs on lager text if memory i full... not limited to 327670 char like documentation states
            TextBoxConsole.Text = TextBoxConsole.Text.Substring(30000)
            termlength = Math.Max(0, termlength - 30000)
        End If


        strConsole = TextBoxConsole.Text        'initialize
        ' Ctrl+Enter is swallowed, so it neither runs a command nor starts a new line.
        If (e.KeyCode = Keys.Enter And (e.Control = True And e.Shift = False And e.Alt = False)) Then
            'Do Nothing
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Escape Then
            EscKeyDown = True       'ESC was pressed
        ElseIf e.KeyCode = Keys.Enter Then     'Enter key was pressed
            TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
            ' Everything after termlength is the typed command. This runs in KeyDown, before
            ' KeyPress calls Newline and moves termlength past the new prompt.
            _Command = strConsole.Substring(termlength)     'get command
            If _Command <> "" Then
                addHistory(_Command)            'add command to term history
                Form1.pc(ID).ParseCommand(_Command)     'parse the command
            End If
        ElseIf e.KeyCode = Keys.Back Then       'backspace was pressed
            charpos = TextBoxConsole.SelectionStart     'get cursor position
            ' charpos equal to termlength means the caret sits right after the prompt, where a
            ' backspace would delete its last character.
            If charpos < termlength + 1 Then    'don't let backspace remove the prompt
                'Do Nothing
                e.SuppressKeyPress = True
            End If
        ElseIf e.KeyCode = Keys.Left Then       'left arrow pressed
            charpos = TextBoxConsole.SelectionStart     'get cursor position
            If charpos < termlength + 1 Then    'don't move cursor through the prompt
                'Do Nothing
                e.SuppressKeyPress = True
            End If
        ElseIf e.KeyCode = Keys.Up Then         'UP arrow
            e.SuppressKeyPress = True
            ' The skip step can take historypos to 20, which still fits the 21 slots made in Load.
            If historypos < 20 Then             'history stores only 20 previus commands
                ' After a Down, historypos points at the shown entry, so step past it first.
                ' Example: Down showed slot 1 leaving 1, so Up raises it to 2 and shows slot 2.
                If histDir = "down" Then        'if the last pressed arrowkey was also an up, add 1 to the hisory position, else thee position is staying static, and the user will escape the infinite loop
                    historypos = historypos + 1
                End If
                ' Everything from termlength on is replaced. Unfilled slots hold Nothing, which
                ' joins as an empty string and leaves just the prompt.
                TextBoxConsole.Text = TextBoxConsole.Text.Substring(0, termlength) + strHistory(historypos)     'get the commant from the position in history
                historypos = historypos + 1
                TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length      'move the cursror to the end of the line
                TextBoxConsole.ScrollToCaret()      'yes, you need to scroll manually
                histDir = "up"                      'set the last pressed key
            End If
        ElseIf e.KeyCode = Keys.Down Then     'history forward
            e.SuppressKeyPress = True
            If historypos > 0 Then          'same as for key UP, if historypos = 0, then there is nowhere else to go forward
                ' After an Up, historypos is already one past the shown entry, so undo that before
                ' moving newer. Example: Up showed slot 1 leaving 2, so Down lowers it to 0 and
                ' shows slot 0.
                If histDir = "up" Then
                    historypos = historypos - 1
                End If
                If historypos > 0 Then
                    historypos = historypos - 1
                End If
                TextBoxConsole.Text = TextBoxConsole.Text.Substring(0, termlength) + strHistory(historypos)
                TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length
                TextBoxConsole.ScrollToCaret()
                histDir = "down"
            End If
        ElseIf (e.KeyCode = Keys.OemQuestion And (e.Control = False And e.Shift = True And e.Alt = False)) Then     '? command was pressed
            ' The ? itself is suppressed, so only the text typed before it is sent, and it is not
            ' added to history.
            TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length  'instant output of available commands
            _Command = strConsole.Substring(termlength)
            Form1.pc(ID).ParseCommand(_Command)
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub TextBoxConsole_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxConsole.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True        'disable Enter key
            Newline()               'and call newline
        End If
    End Sub          'Return pressed = NewLine

    Public Sub Newline()
        Try
            If Not busy Then
                TextBoxConsole.AppendText(vbCrLf + _prompt)
                ' termlength marks where the next command starts; text before it is guarded by the
                ' Click, Backspace and Left handlers.
                termlength = TextBoxConsole.Text.Length
            End If
        Catch ex As Exception
            'exceptions shouldn't happen, so if one does happen, we just ignore it
            'no PC stopping exceptions, only redundant ones
        End Try
    End Sub


    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Close()
    End Sub

    Private Sub Terminal_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, lblTitle.MouseMove
        If isMouseDown Then
            Dim p As Point = Control.MousePosition
            p.Offset(mouseOffset.X, mouseOffset.Y)

            ' Clamped to -500..main form width-80 and 0..main form height-80 so the title can
            ' always be grabbed again.
            If p.X < -500 Then              'keep terminal in frame, so that you can move it back to the center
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


    Private Sub Terminal_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Dragging the window by its background works like dragging it by lblTitle.
        lblTitle_MouseDown(sender, e)
    End Sub

    Private Sub Terminal_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblTitle.MouseUp
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            isMouseDown = False
        End If
    End Sub

    Private Sub addHistory(ByVal command As String)
        y = 19
        ' Walks from the top so each slot is copied before it is overwritten. i+y runs 19, 18, ...
        ' 1, so entries 0..18 move to 1..19 and the one at 19 is dropped. Slot 20 is never written
        ' here.
        For i = 0 To 18
            strHistory(i + y) = strHistory(i + y - 1)
            y = y - 2
        Next
        strHistory(0) = command
        ' A new command restarts browsing at the newest entry, and clearing histDir means the
        ' first Up shows slot 0 instead of skipping it.
        historypos = 0
        histDir = ""
    End Sub

    Public Sub ShowHistory()
        Dim shcmd As String = ""
        ' Prepending each entry prints the oldest first and the newest last.
        For i = 0 To 20
            If strHistory(i) <> Nothing Then
                shcmd = vbCrLf + "  " + strHistory(i) + shcmd
            End If
        Next
        TextBoxConsole.AppendText(shcmd + vbCrLf + "  show history" + vbCrLf)
    End Sub

    Public Sub TermOutput(ByVal output As String)
        Dim newlinepos As Int16
        Dim chck As Object = Split(output, vbCrLf)
        ' UBound of the split counts line breaks, one less than the number of lines.
        intLines = UBound(chck)

        If intLines > termsize Then     'if there are more lines of output than the terminal shows
            _output1 = output           'open region to terminate
            ' Takes the last 11 characters and drops the first, so the check matches the
            ' 10-character "-- More --" at the very end.
            TextBoxConsole.Select(TextBoxConsole.Text.Length - 11, 11)
            If TextBoxConsole.SelectedText.Substring(1) = "-- More --" Then     'if there is a more prompt, than cut it and paste the output
                TextBoxConsole.Cut()        'add "-- More --" in the next block
            End If
            ' Only termsize lines are appended; the rest stays in _output1.
            For i = 1 To termsize           'add only the first lines
                ' Searching from index 2 skips the CRLF that starts the remaining text, since
                ' Substring(newlinepos) keeps it. Example: CRLF+"ab"+CRLF+"cd" appends CRLF+"ab"
                ' and leaves CRLF+"cd".
                newlinepos = _output1.IndexOf(vbCrLf, 2)            'get newline position
                output = _output1.Substring(0, newlinepos)          'extract line from the string
                _output1 = _output1.Substring(newlinepos)           'cut the extracted line
                TextBoxConsole.AppendText(output)
            Next
        ElseIf intLines > 0 And intLines < termsize + 1 Then    'if the output fits the terminal, then cut the more prompt, and display the output
            TextBoxConsole.Select(TextBoxConsole.Text.Length - 11, 11)
            If TextBoxConsole.SelectedText.Substring(1) = "-- More --" Then
                TextBoxConsole.Cut()
            End If
            ' Here only the marker is removed, the output itself is not appended.
            intLines = 0
        ElseIf intLines = 0 Then            'if last time the output was longer than the terminal
            TextBoxConsole.Select(TextBoxConsole.Text.Length - 11, 11)
            If TextBoxConsole.SelectedText.Substring(1) = "-- More --" Then
                TextBoxConsole.Cut()        'cut "-- More --"
            End If
        End If
    End Sub

    Private Sub pcConsole_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 21 slots, 0 to 20. addHistory, the arrow keys and ShowHistory all index into this array.
        ReDim strHistory(20)       '20 is just about enough

        TextBoxConsole.TabStop = False
        TextBoxConsole.SelectionStart = TextBoxConsole.Text.Length       'this needed to be set multiple times, otherwise it wont work
        ' The initial "C:\>" is protected the same way as later prompts.
        termlength = TextBoxConsole.Text.Length
    End Sub

    Private Sub TextBoxConsole_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxConsole.KeyUp
        EscKeyDown = False
    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.WindowState = FormWindowState.Minimized
        Me.BringToFront()

    End Sub

    Private Sub TextBoxConsole_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBoxConsole.MouseDown
        Me.BringToFront()               'we want to be able to bring it to front
    End Sub

    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown, Label3.MouseDown
        Me.BringToFront()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBoxConsole.BackColor = Color.Black Then  'white background / black text option
            TextBoxConsole.BackColor = Color.White
        Else
            TextBoxConsole.BackColor = Color.Black
        End If
        TextBoxConsole.Focus()
    End Sub

    Private Sub TextBoxConsole_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxConsole.BackColorChanged
        ' Button1 only flips BackColor; this keeps the side panel and text colour in step. Any
        ' colour but black gets black text.
        Panel1.BackColor = TextBoxConsole.BackColor
        If TextBoxConsole.BackColor = Color.Black Then
            TextBoxConsole.ForeColor = Color.White 'if background is black, then the text is white
        Else
            TextBoxConsole.ForeColor = Color.Black
        End If
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'Bring the form to the front of the zOrder.
        Me.BringToFront()
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            'Get the offset between the mouse and form location
            Dim click As Point = Control.MousePosition
            Dim location As Point = Me.Location
            ' Form position minus click point; adding it to the screen cursor on each move keeps
            ' the grab point under the cursor.
            mouseOffset = New Point(location.X - click.X, location.Y - click.Y)
            'Set the isMouseDown flag to true.
            isMouseDown = True
        End If
    End Sub

End Class
