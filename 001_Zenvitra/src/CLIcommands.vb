''' <summary>
''' Word matching for the router and switch command lines, shared by Router and Switch. The command
''' lists and the Select Case that calls the handlers stay in Router and Switch.
'''
''' A command list is a String(), one command per entry, written as words separated by one space:
'''   "show ip route", "ip address A.B.C.D A.B.C.D", "interface FastEthernet 0/<0-1>".
''' Words:
'''   keyword    matched without case by any prefix that only this keyword fits ("sh" for "show")
'''   a|b        one of several keywords or placeholders at this place ("permit|deny")
'''   WORD       any one word
'''   LINE       the rest of the line, one or more words (only as the last word)
'''   A.B.C.D    an IPv4 address
'''   <m-n>      a whole number from m to n; literal text may stand around it ("0/<0-1>")
''' A keyword followed by a placeholder may be typed joined to it: "fa0/1" for "FastEthernet 0/1".
''' Where a typed word fits both a keyword and a placeholder, the keyword wins; where it is exactly
''' a keyword, that keyword wins over longer ones.
'''
''' API (all Shared):
'''   Match(line, commands, prompt, words, message) As String
'''       Returns the entry of commands that the whole line matches ("" when none), and in words()
'''       one string per word of that entry: keywords written out in full, arguments as typed, and
'''       for LINE the rest of the line. On "" message holds the text to print, starting with
'''       vbCrLf: a caret line under the bad word (placed after prompt, the text shown before the
'''       line, i.e. hostname & promptsign) and "% Invalid input detected at '^' marker.", or
'''       "% Incomplete command." or "% Ambiguous command:  ""line""". An empty line gives "" and "".
'''   Expand(line, commands) As String
'''       The line with each abbreviated keyword written out (FinalCommand), as far as the words
'''       fit; the remaining words as typed.
'''   Help(line, commands) As String
'''       The text "?" prints for line (starting with vbCrLf). When line is empty or ends with a
'''       space: the words that may follow, one a line after two spaces, and "<cr>" when line is
'''       already a whole command. Otherwise: the keywords that start with the last word, on one
'''       line. "% Unrecognized command" (or the ambiguous message) when nothing fits.
'''   Complete(line, commands) As String
'''       The line with its last word written out and a space added when only one keyword fits
'''       (Tab); otherwise the line unchanged.
''' </summary>
Public Class CLIcommands

    ' One command being followed through the typed words.
    Private Class _cand
        Public cmd As Integer
        Public pos As Integer
        Public lineStarted As Boolean
        Public words As New List(Of String)
        Public full As New List(Of String)
        Public keyword As String = ""

        Public Function Copy() As _cand
            Dim c As New _cand
            c.cmd = cmd
            c.pos = pos
            c.lineStarted = lineStarted
            c.words.AddRange(words)
            c.full.AddRange(full)
            Return c
        End Function
    End Class

    Public Shared Function Match(ByVal line As String, ByVal commands() As String, ByVal prompt As String, ByRef words() As String, ByRef message As String) As String
        Dim typed As List(Of String) = SplitWords(line)
        Dim offsets As List(Of Integer) = WordOffsets(line)
        Dim cands As List(Of _cand)
        Dim failAt As Integer
        Dim ambiguous As Boolean
        Dim c As _cand
        message = ""
        words = New String() {}
        If typed.Count = 0 Then Return ""
        cands = Walk(typed, commands, failAt, ambiguous)
        If failAt > -1 Then
            If ambiguous Then
                message = vbCrLf & "% Ambiguous command:  """ & line.Trim & """"
            Else
                message = vbCrLf & Space(prompt.Length + offsets(failAt)) & "^" & vbCrLf & "% Invalid input detected at '^' marker."
            End If
            Return ""
        End If
        For Each c In cands
            If IsComplete(c, commands) Then
                words = c.words.ToArray
                Return commands(c.cmd)
            End If
        Next
        message = vbCrLf & "% Incomplete command."
        Return ""
    End Function

    Public Shared Function Expand(ByVal line As String, ByVal commands() As String) As String
        Dim typed As List(Of String) = SplitWords(line)
        Dim cands As List(Of _cand)
        Dim failAt As Integer
        Dim ambiguous As Boolean
        Dim result As New List(Of String)
        Dim i As Integer
        If typed.Count = 0 Then Return line
        cands = Walk(typed, commands, failAt, ambiguous)
        If cands.Count > 0 Then
            result.AddRange(cands(0).full)
        End If
        If failAt > -1 Then
            For i = failAt To typed.Count - 1
                result.Add(typed(i))
            Next
        End If
        Return Join(result.ToArray, " ")
    End Function

    Public Shared Function Help(ByVal line As String, ByVal commands() As String) As String
        Dim typed As List(Of String) = SplitWords(line)
        Dim part As String = ""
        Dim cands As List(Of _cand)
        Dim failAt As Integer
        Dim ambiguous As Boolean
        Dim holders As New List(Of String)
        Dim keys As New List(Of String)
        Dim cr As Boolean = False
        Dim c As _cand
        Dim t() As String
        Dim a As String
        Dim output As String = ""
        If line <> "" And Not line.EndsWith(" ") Then
            part = typed(typed.Count - 1)
            typed.RemoveAt(typed.Count - 1)
        End If
        If typed.Count = 0 Then
            cands = StartAll(commands)
            failAt = -1
        Else
            cands = Walk(typed, commands, failAt, ambiguous)
        End If
        If failAt > -1 Then
            If ambiguous Then
                Return vbCrLf & "% Ambiguous command:  """ & line & """"
            End If
            Return vbCrLf & "% Unrecognized command"
        End If
        For Each c In cands
            t = commands(c.cmd).Split(" "c)
            If IsComplete(c, commands) Then cr = True
            If c.pos < t.Length Then
                For Each a In t(c.pos).Split("|"c)
                    If IsPlaceholder(a) Then
                        If part = "" And Not holders.Contains(a) Then holders.Add(a)
                    ElseIf a.StartsWith(part, StringComparison.OrdinalIgnoreCase) Then
                        If Not keys.Contains(a) Then keys.Add(a)
                    End If
                Next
            End If
        Next
        keys.Sort(StringComparer.OrdinalIgnoreCase)
        If part <> "" Then
            If keys.Count = 0 Then Return vbCrLf & "% Unrecognized command"
            For Each a In keys
                output &= a & "  "
            Next
            Return vbCrLf & output
        End If
        If cr Then keys.Add("<cr>")
        holders.AddRange(keys)
        If holders.Count = 0 Then Return vbCrLf & "% Unrecognized command"
        For Each a In holders
            output &= vbCrLf & "  " & a
        Next
        Return output
    End Function

    Public Shared Function Complete(ByVal line As String, ByVal commands() As String) As String
        Dim typed As List(Of String) = SplitWords(line)
        Dim part As String
        Dim found As String = ""
        Dim cands As List(Of _cand)
        Dim failAt As Integer
        Dim ambiguous As Boolean
        Dim keys As New List(Of String)
        Dim c As _cand
        Dim t() As String
        Dim a As String
        If line = "" Or line.EndsWith(" ") Then Return line
        part = typed(typed.Count - 1)
        typed.RemoveAt(typed.Count - 1)
        If typed.Count = 0 Then
            cands = StartAll(commands)
        Else
            cands = Walk(typed, commands, failAt, ambiguous)
            If failAt > -1 Then Return line
        End If
        For Each c In cands
            t = commands(c.cmd).Split(" "c)
            If c.pos < t.Length Then
                For Each a In t(c.pos).Split("|"c)
                    If Not IsPlaceholder(a) And a.StartsWith(part, StringComparison.OrdinalIgnoreCase) Then
                        If Not keys.Contains(a.ToLower) Then keys.Add(a.ToLower)
                        If keys.Count = 1 Then found = a
                    End If
                Next
            End If
        Next
        If keys.Count <> 1 Then Return line
        Return line.Substring(0, line.LastIndexOf(" ") + 1) & found & " "
    End Function

    ' Follows every command through the typed words. failAt is the index of the first word that no
    ' command fits (-1 when all fit); the commands still fitting before it are returned.
    Private Shared Function Walk(ByVal typed As List(Of String), ByVal commands() As String, ByRef failAt As Integer, ByRef ambiguous As Boolean) As List(Of _cand)
        Dim cands As List(Of _cand) = StartAll(commands)
        Dim nextCands As List(Of _cand)
        Dim exact As List(Of _cand)
        Dim byKey As List(Of _cand)
        Dim keys As List(Of String)
        Dim c, n As _cand
        Dim i As Integer
        failAt = -1
        ambiguous = False
        For i = 0 To typed.Count - 1
            nextCands = New List(Of _cand)
            For Each c In cands
                nextCands.AddRange(Advance(c, commands(c.cmd).Split(" "c), typed(i)))
            Next
            exact = New List(Of _cand)
            byKey = New List(Of _cand)
            keys = New List(Of String)
            For Each n In nextCands
                If n.keyword <> "" Then
                    byKey.Add(n)
                    If Not keys.Contains(n.keyword.ToLower) Then keys.Add(n.keyword.ToLower)
                    If String.Compare(n.keyword, typed(i), True) = 0 Then exact.Add(n)
                End If
            Next
            If exact.Count > 0 Then
                nextCands = exact
            ElseIf keys.Count > 1 Then
                failAt = i
                ambiguous = True
                Return cands
            ElseIf keys.Count = 1 Then
                nextCands = byKey
            End If
            If nextCands.Count = 0 Then
                failAt = i
                Return cands
            End If
            cands = nextCands
        Next
        Return cands
    End Function

    Private Shared Function StartAll(ByVal commands() As String) As List(Of _cand)
        Dim cands As New List(Of _cand)
        Dim c As _cand
        Dim i As Integer
        For i = 0 To commands.Length - 1
            c = New _cand
            c.cmd = i
            cands.Add(c)
        Next
        Return cands
    End Function

    ' The ways one typed word w carries command c further (none when it does not fit).
    Private Shared Function Advance(ByVal c As _cand, ByVal t() As String, ByVal w As String) As List(Of _cand)
        Dim result As New List(Of _cand)
        Dim n As _cand
        Dim a, b As String
        Dim m As System.Text.RegularExpressions.Match
        If c.pos >= t.Length Then Return result
        If t(c.pos) = "LINE" Then
            n = c.Copy
            If n.lineStarted Then
                n.words(n.words.Count - 1) &= " " & w
            Else
                n.words.Add(w)
                n.lineStarted = True
            End If
            n.full.Add(w)
            result.Add(n)
            Return result
        End If
        For Each a In t(c.pos).Split("|"c)
            If IsPlaceholder(a) Then
                If Fits(a, w) Then
                    n = c.Copy
                    n.pos += 1
                    n.words.Add(w)
                    n.full.Add(w)
                    result.Add(n)
                End If
            ElseIf a.StartsWith(w, StringComparison.OrdinalIgnoreCase) Then
                n = c.Copy
                n.pos += 1
                n.words.Add(a)
                n.full.Add(a)
                n.keyword = a
                result.Add(n)
            ElseIf c.pos + 1 < t.Length Then
                ' A keyword joined to the placeholder after it, as "fa0/1".
                m = System.Text.RegularExpressions.Regex.Match(w, "^([A-Za-z]+)(\d.*)$")
                If m.Success AndAlso a.StartsWith(m.Groups(1).Value, StringComparison.OrdinalIgnoreCase) Then
                    For Each b In t(c.pos + 1).Split("|"c)
                        If IsPlaceholder(b) AndAlso b <> "LINE" AndAlso Fits(b, m.Groups(2).Value) Then
                            n = c.Copy
                            n.pos += 2
                            n.words.Add(a)
                            n.words.Add(m.Groups(2).Value)
                            n.full.Add(a & m.Groups(2).Value)
                            n.keyword = a
                            result.Add(n)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        Return result
    End Function

    Private Shared Function IsComplete(ByVal c As _cand, ByVal commands() As String) As Boolean
        Dim t() As String = commands(c.cmd).Split(" "c)
        Return c.pos = t.Length Or (c.pos = t.Length - 1 And c.lineStarted)
    End Function

    Private Shared Function IsPlaceholder(ByVal a As String) As Boolean
        Return a = "WORD" Or a = "LINE" Or a = "A.B.C.D" Or a.Contains("<")
    End Function

    Private Shared Function Fits(ByVal a As String, ByVal w As String) As Boolean
        Dim m As System.Text.RegularExpressions.Match
        Dim ranges As System.Text.RegularExpressions.MatchCollection
        Dim pattern As String
        Dim i As Integer
        Dim n As Decimal
        Select Case a
            Case "WORD", "LINE"
                Return True
            Case "A.B.C.D"
                m = System.Text.RegularExpressions.Regex.Match(w, "^(\d{1,3})\.(\d{1,3})\.(\d{1,3})\.(\d{1,3})$")
                If Not m.Success Then Return False
                For i = 1 To 4
                    If CInt(m.Groups(i).Value) > 255 Then Return False
                Next
                Return True
        End Select
        ' Literal text around <m-n> ranges, e.g. "0/<0-1>".
        ranges = System.Text.RegularExpressions.Regex.Matches(a, "<(\d+)-(\d+)>")
        pattern = "^" & System.Text.RegularExpressions.Regex.Escape(a) & "$"
        For i = 0 To ranges.Count - 1
            pattern = pattern.Replace(System.Text.RegularExpressions.Regex.Escape(ranges(i).Value), "(\d{1,10})")
        Next
        m = System.Text.RegularExpressions.Regex.Match(w, pattern)
        If Not m.Success Then Return False
        For i = 0 To ranges.Count - 1
            n = CDec(m.Groups(i + 1).Value)
            If n < CDec(ranges(i).Groups(1).Value) Or n > CDec(ranges(i).Groups(2).Value) Then Return False
        Next
        Return True
    End Function

    Private Shared Function SplitWords(ByVal line As String) As List(Of String)
        Dim result As New List(Of String)
        Dim w As String
        For Each w In line.Split(" "c)
            If w <> "" Then result.Add(w)
        Next
        Return result
    End Function

    Private Shared Function WordOffsets(ByVal line As String) As List(Of Integer)
        Dim result As New List(Of Integer)
        Dim i As Integer
        For i = 0 To line.Length - 1
            If line(i) <> " " And (i = 0 OrElse line(i - 1) = " ") Then result.Add(i)
        Next
        Return result
    End Function

End Class
