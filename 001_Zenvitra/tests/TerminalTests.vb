' Router/switch console: opening from the map, prompt, paging, history, notifications.
Public Class TerminalTests

    ''' <summary>
    ''' Opens a router (device type 0) on an empty map and checks that it shows only the banner
    ''' until RETURN is pressed.
    ''' </summary>
    <Fact>
    Public Sub RouterConsoleOpensWithTheBannerAndEnterGivesThePrompt()
        Dim f = EmptyMap()
        Dim t = OpenConsole(f, 0)
        Try
            Assert.Equal(Zenvitra.Terminal.DevType_enum.Router, t.devicetype)
            Assert.Equal("Router - Terminal session", t.LabelTitle.Text)
            Assert.StartsWith(vbCrLf & "Router con0 is now available", t.TextBoxConsole.Text)
            Assert.EndsWith("Press RETURN to get started." & vbCrLf, t.TextBoxConsole.Text)

            ' Text typed before RETURN is not a command.
            Type(t, "enable")
            ' The first RETURN ends the banner: it echoes "enable" without running it, so the
            ' prompt is still the user-mode "Router>" and SessionStart turns false.
            Assert.EndsWith("started." & vbCrLf & "enable" & vbCrLf & "Router>", t.TextBoxConsole.Text)
            Assert.False(t.SessionStart)

            ' Blank lines give only a new prompt; the router's mode change shows on the next prompt.
            Type(t, "  ")
            ' The two spaces stay echoed after the prompt, and a fresh "Router>" follows with no
            ' error text.
            Assert.EndsWith("Router>  " & vbCrLf & "Router>", t.TextBoxConsole.Text)
            Type(t, "enable")
            Assert.EndsWith("Router>enable" & vbCrLf & "Router#", t.TextBoxConsole.Text)

            ' "?" is echoed, and the prompt and the line follow the help.
            t.TextBoxConsole.AppendText("sh")
            ' Press is given the '?' character, so it goes through the KeyPress handler rather
            ' than KeyDown. The help text lands between "Router#sh?" and the reprinted
            ' "Router#sh".
            Press(t, System.Windows.Forms.Keys.OemQuestion, "?"c)
            Assert.Contains("Router#sh?" & vbCrLf, t.TextBoxConsole.Text)
            Assert.EndsWith(vbCrLf & "Router#sh", t.TextBoxConsole.Text)

            ' Tab lets the router write the line out; "exit" starts a new session: no prompt
            ' until RETURN.
            t.ReplaceLine("exi")
            Press(t, System.Windows.Forms.Keys.Tab)
            ' The completed word ends with a space, so the next argument can be typed right after
            ' it.
            Assert.EndsWith(vbCrLf & "Router#exit ", t.TextBoxConsole.Text)
            Press(t, System.Windows.Forms.Keys.Enter)
            Assert.EndsWith("Router#exit " & vbCrLf & "Router con0 is now available" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "Press RETURN to get started." & vbCrLf, t.TextBoxConsole.Text)
            Assert.True(t.SessionStart)
        Finally
            ' Closing in Finally runs even when an assertion fails, so no console from this test
            ' stays open for the next.
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LongOutputStopsAtMoreAndKeysPageOnToThePrompt()
        Dim f = EmptyMap()
        Dim t = OpenConsole(f, 1)
        Try
            Type(t, "")
            ' With three lines per page, the seven lines below show only 1 to 3 before the "--
            ' More --" marker.
            t.termsize = 3
            Dim start As Integer = t.TextBoxConsole.Text.Length
            t.TermOutput(vbCrLf & "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "5" & vbCrLf & "6" & vbCrLf & "7")
            Assert.Equal(vbCrLf & "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "-- More --", t.TextBoxConsole.Text.Substring(start))

            ' Other keys wait; Enter shows one line, Space a page.
            Press(t, System.Windows.Forms.Keys.Enter)
            Assert.EndsWith("3" & vbCrLf & "4" & vbCrLf & "-- More --", t.TextBoxConsole.Text)
            Press(t, System.Windows.Forms.Keys.Space)
            Assert.Equal(vbCrLf & "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "5" & vbCrLf & "6" & vbCrLf & "7" & vbCrLf & "Switch>", t.TextBoxConsole.Text.Substring(start))

            ' Any other key drops the rest.
            start = t.TextBoxConsole.Text.Length
            t.TermOutput(vbCrLf & "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "5")
            Press(t, System.Windows.Forms.Keys.Q)
            Assert.Equal(vbCrLf & "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "Switch>", t.TextBoxConsole.Text.Substring(start))
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HistoryKeepsHistorysizeCommandsAndArrowsBrowseIt()
        Dim f = EmptyMap()
        Dim t = OpenConsole(f, 0)
        Try
            Type(t, "")
            ' With room for two commands, typing three drops "one", so only "two" and "three" can
            ' be recalled.
            t.historysize = 2
            Type(t, "one")
            Type(t, "two")
            Type(t, "three")
            Press(t, System.Windows.Forms.Keys.Up)
            Assert.EndsWith("Router>three", t.TextBoxConsole.Text)
            Press(t, System.Windows.Forms.Keys.Up)
            ' The second Up reaches "two". The third finds nothing older and leaves the line
            ' unchanged.
            Press(t, System.Windows.Forms.Keys.Up)
            Assert.EndsWith("Router>two", t.TextBoxConsole.Text)
            Press(t, System.Windows.Forms.Keys.Down)
            Assert.EndsWith("Router>three", t.TextBoxConsole.Text)
            Press(t, System.Windows.Forms.Keys.Down)
            ' Down past the newest entry leaves an empty line after the prompt.
            Assert.EndsWith(vbCrLf & "Router>", t.TextBoxConsole.Text)
        Finally
            t.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NotifyReprintsThePromptAndTypedTextUnlessBusy()
        Dim f = EmptyMap()
        Dim t = OpenConsole(f, 0)
        Try
            Type(t, "")
            t.TextBoxConsole.AppendText("sh")
            ' The message arrives while "sh" is typed but not entered, so the prompt and the
            ' partial line are written again after it.
            t.Notify("00:00:05: %LINK-3-UPDOWN: up" & vbCrLf)
            Assert.EndsWith("Router>sh" & vbCrLf & "00:00:05: %LINK-3-UPDOWN: up" & vbCrLf & "Router>sh", t.TextBoxConsole.Text)
            ' The reprinted prompt protects only the new line: the command is "sh".
            Assert.Equal(t.TextBoxConsole.Text.Length - 2, t.termlength)

            ' While busy, a message is only appended. The RETURN typed next adds nothing, not even
            ' a prompt.
            t.busy = True
            Dim before As String = t.TextBoxConsole.Text
            t.Notify("00:00:06: x" & vbCrLf)
            Type(t, "")
            Assert.Equal(before & vbCrLf & "00:00:06: x" & vbCrLf, t.TextBoxConsole.Text)
            t.busy = False
            ' Newline starts on a new line after the message's own CRLF, which leaves a blank line
            ' before "Router>".
            t.Newline()
            Assert.EndsWith("x" & vbCrLf & vbCrLf & "Router>", t.TextBoxConsole.Text)
        Finally
            t.Close()
        End Try
    End Sub

End Class
