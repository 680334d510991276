' Drives the program as its user does, for the tests: Form1's default instance, the map and the consoles' keys.
Friend Module TestDriver

    ' Form1's default instance, shown, with an empty map.
    Friend Function EmptyMap() As Zenvitra.Form1
        Dim f = Zenvitra.My.MyProject.Forms.Form1
        If Not f.Visible Then
            f.Show()
            System.Windows.Forms.Application.DoEvents()
        End If
        f.ClearMap()
        Return f
    End Function

    ' Drops a router (0) or switch (1) icon and opens it the way a double-click does; returns its Terminal.
    Friend Function OpenConsole(ByVal f As Zenvitra.Form1, ByVal devType As Integer) As Zenvitra.Terminal
        f.AddIcon(devType, 100, 100)
        f.EditSelection()
        System.Windows.Forms.Application.DoEvents()
        Return f.terminal.Last(Function(x) x IsNot Nothing AndAlso Not x.IsDisposed)
    End Function

    ' Opens the console without paging and presses RETURN: "Router>" or "Switch>".
    Friend Function StartConsole(ByVal f As Zenvitra.Form1, ByVal devType As Integer) As Zenvitra.Terminal
        Dim t = OpenConsole(f, devType)
        t.termsize = 1000
        Type(t, "")
        Return t
    End Function

    ' Presses a key in the console (KeyDown, or KeyPress for a character key).
    Friend Sub Press(ByVal t As Zenvitra.Terminal, ByVal key As System.Windows.Forms.Keys, Optional ByVal ch As Char = Nothing)
        Dim flags = System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance
        If ch = Nothing Then
            GetType(Zenvitra.Terminal).GetMethod("TextBoxConsole_KeyDown", flags).Invoke(t, {t.TextBoxConsole, New System.Windows.Forms.KeyEventArgs(key)})
        Else
            GetType(Zenvitra.Terminal).GetMethod("TextBoxConsole_KeyPress", flags).Invoke(t, {t.TextBoxConsole, New System.Windows.Forms.KeyPressEventArgs(ch)})
        End If
    End Sub

    ' Types a line and RETURN; returns what the console printed for it, prompt included. Past 50000
    ' characters the console drops its first 30000 before it reads the line.
    Friend Function Type(ByVal t As Zenvitra.Terminal, ByVal line As String) As String
        Dim start As Integer = t.TextBoxConsole.Text.Length
        t.TextBoxConsole.AppendText(line)
        If t.TextBoxConsole.Text.Length > 50000 Then start -= 30000
        Press(t, System.Windows.Forms.Keys.Enter)
        Return t.TextBoxConsole.Text.Substring(start)
    End Function

    ' Types text and "?" (or Tab); returns what the console printed from there on.
    Friend Function Ask(ByVal t As Zenvitra.Terminal, ByVal text As String, Optional ByVal tab As Boolean = False) As String
        Dim start As Integer = t.TextBoxConsole.Text.Length
        t.TextBoxConsole.AppendText(text)
        If tab Then
            Press(t, System.Windows.Forms.Keys.Tab)
        Else
            Press(t, System.Windows.Forms.Keys.OemQuestion, "?"c)
        End If
        Return t.TextBoxConsole.Text.Substring(start)
    End Function

    ' Help on the line as "?" gives it, then the line cleared; returns the printed text.
    Friend Function Help(ByVal t As Zenvitra.Terminal, ByVal line As String) As String
        Dim printed As String = Ask(t, line)
        t.ReplaceLine("")
        Return printed
    End Function

    ' Types the lines in global configuration mode.
    Friend Sub Configure(ByVal t As Zenvitra.Terminal, ByVal ParamArray lines() As String)
        Type(t, "enable")
        Type(t, "configure terminal")
        For Each l In lines
            Type(t, l)
        Next
        Type(t, "end")
    End Sub

    ' Links map icons a and b between the two ports.
    Friend Sub Link(ByVal f As Zenvitra.Form1, ByVal a As Integer, ByVal b As Integer, ByVal portA As String, ByVal portB As String)
        f.AddConn(a, b, "", portA, portB, "", Drawing.Color.Black, 0, 2, "", "")
    End Sub

    ' Pumps the message loop until cond, tested every stepMs, holds or seconds pass.
    Friend Function WaitFor(ByVal cond As Func(Of Boolean), ByVal seconds As Integer, Optional ByVal stepMs As Integer = 500) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Now < until
            If cond() Then Return True
            Dim pause As Date = Now.AddMilliseconds(stepMs)
            While Now < pause
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End While
        Return cond()
    End Function

    ' Runs action while a timer answers each modal form: a message box by its answer button,
    ' Mono's save dialog by typing file as the file name and pressing Save. Returns the captions.
    Friend Function Answering(ByVal answer As String, ByVal file As String, ByVal action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList
                                   If frm.GetType.Name = "MessageBoxForm" And frm.Visible Then
                                       captions.Add(frm.Text)
                                       Dim b = frm.Controls.OfType(Of System.Windows.Forms.Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = answer)
                                       If b Is Nothing Then frm.Close() Else b.PerformClick()
                                   ElseIf frm.GetType.Name = "DialogForm" And frm.Visible Then
                                       captions.Add(frm.Text)
                                       frm.Controls.OfType(Of System.Windows.Forms.ComboBox).Where(Function(c) c.GetType Is GetType(System.Windows.Forms.ComboBox))(1).Text = file
                                       frm.Controls.OfType(Of System.Windows.Forms.Button).First(Function(x) x.Text = "Save").PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
        End Try
        Return captions
    End Function

End Module
