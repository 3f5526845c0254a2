''' <summary>
''' UI tests that drive a shown Form1 on the X display to check its editor. The tests type keys with
''' xdotool or set the text directly. They check that lines break at a byte limit without splitting
''' a character, that the caret stays after the typed text, and that any text queues its lines,
''' fills Label1 and Label2 and sets the status to Play. The edit-type items change the limit, and
''' only one of them is checked at a time.
''' </summary>
Public Class EditorTests
    <Fact>
    Public Sub TypedTextWrapsKeepsCaretAndQueuesLines()
        WithForm1(
            Sub(form)
                ' 46 one-byte characters fill the line to the limit, so the y typed at the end of
                ' it goes onto a line of its own.
                form.TextBox1.Text = New String("x"c, 46) & Environment.NewLine & "next"
                form.TextBox1.Focus()
                form.TextBox1.SelectionStart = 46
                RunTool("xdotool", "windowfocus --sync " & form.TextBox1.Handle.ToString() & " type y")
                Pump(200)
                Assert.Equal({New String("x"c, 46), "y", "next"}, form.TextBox1.Lines)
                ' The caret stays just after y, so it moves past the line break inserted before y.
                Assert.Equal(47 + Environment.NewLine.Length, form.TextBox1.SelectionStart)

                form.TextBox1.SelectionStart = form.TextBox1.TextLength
                ' Return at the end adds an empty fourth line. Label1 then reads 1/4 for the first
                ' of four queued lines, and Label2 shows that first line.
                RunTool("xdotool", "key Return")
                Pump(200)
                Assert.EndsWith("next" & Environment.NewLine, form.TextBox1.Text)
                Assert.Equal(form.TextBox1.TextLength, form.TextBox1.SelectionStart)
                Assert.Equal("1/4", form.Label1.Text)
                Assert.Equal(New String("x"c, 46), form.Label2.Text)
                Assert.Equal(ApplicationStatus.Play, Status(form))

                ' Emptying the editor clears the counter and stops pasting.
                form.TextBox1.Clear()
                Assert.Equal(String.Empty, form.Label1.Text)
                Assert.Equal(ApplicationStatus.Stop, Status(form))
            End Sub)
    End Sub
End Class

Public Class WrapTests
    ''' <summary>
    ''' "a" and 23 full-width characters make 47 bytes: the break falls at 45, not inside a character.
    ''' Half-width katakana counts one byte.
    ''' </summary>
    <Fact>
    Public Sub LinesBreakAtTheByteLimitNeverInsideACharacter()
        WithForm1(
            Sub(form)
                form.TextBox1.Text = "a" & New String("あ"c, 23) & Environment.NewLine & New String("ｱ"c, 46) & "b"
                ' 46 half-width ｱ make exactly 46 bytes and stay together, so only b wraps, and
                ' the text ends as four lines.
                Assert.Equal({"a" & New String("あ"c, 22), "あ", New String("ｱ"c, 46), "b"}, form.TextBox1.Lines)
                Assert.Equal("1/4", form.Label1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EditTypeKeepsOneCheckedAndRewraps()
        WithForm1(
            Sub(form)
                form.TextBox1.Text = New String("x"c, 40)
                ' Comment mode limits lines to 32 bytes, so 40 x become 32 and 8. After going back
                ' to chat, the same 40 fit on one line.
                form.コメントToolStripMenuItem.PerformClick()
                Assert.False(form.チャットToolStripMenuItem.Checked)
                Assert.True(form.コメントToolStripMenuItem.Checked)
                Assert.Equal({New String("x"c, 32), New String("x"c, 8)}, form.TextBox1.Lines)

                form.チャットToolStripMenuItem.PerformClick()
                Assert.True(form.チャットToolStripMenuItem.Checked)
                Assert.False(form.コメントToolStripMenuItem.Checked)
                form.TextBox1.Text = New String("x"c, 40)
                Assert.Single(form.TextBox1.Lines)
            End Sub)
    End Sub
End Class
