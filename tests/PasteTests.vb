''' <summary>
''' UI tests of pasting line by line into another program. Lines are queued in a shown Form1,
''' another window takes the focus, and each Ctrl+V pressed there hands the next line to the
''' clipboard. Label1 shows the next position out of the count and Label2 shows the next line. The
''' loop and one-line options change which text goes out, and Ctrl+V inside Form1 takes no line.
''' </summary>
Public Class PasteByLineTests
    ''' <summary>
    ''' Queues the lines in a new Form1 and gives the focus to another window, where Ctrl+V is
    ''' pressed, as a user pastes into another program.
    ''' </summary>
    Private Shared Sub WithQueueElsewhere(ByVal lines As String(), ByVal test As Action(Of Form1))
        WithForm1(
            Sub(form)
                form.TextBox1.Text = String.Join(Environment.NewLine, lines)
                Dim other As Form = ShowOtherWindow()
                Try
                    test(form)
                Finally
                    other.Close()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub EachCtrlVElsewhereHandsOnTheNextLineThenClears()
        WithQueueElsewhere({"one", "two"},
            Sub(form)
                PressCtrlV()
                Assert.Equal("one", Clipboard.GetText())
                ' Besides the text, the clipboard carries a PasteData format, which the xsel
                ' copies in OutsideCopy never have.
                Assert.True(Clipboard.GetDataObject().GetDataPresent("PasteData"))
                Assert.Equal("2/2", form.Label1.Text)
                Assert.Equal("two", form.Label2.Text)
                Assert.Equal(ApplicationStatus.Play, Status(form))

                PressCtrlV()
                Assert.Equal("two", Clipboard.GetText())
                Assert.Equal(String.Empty, form.Label1.Text)

                ' One more after the last line clears the list and the clipboard, which stops pasting.
                PressCtrlV()
                Assert.Null(Field(form, "Texts"))
                Assert.False(Clipboard.ContainsText())
                Assert.Equal(ApplicationStatus.Stop, Status(form))
            End Sub)
    End Sub

    <Fact>
    Public Sub LoopStartsOverAndOneLinerJoinsPaddedLines()
        WithQueueElsewhere({"ab", "cd", "ef"},
            Sub(form)
                form.ループするToolStripMenuItem.PerformClick()
                form.一行に連結するToolStripMenuItem.PerformClick()
                ' In one-line mode, Label3 shows the line that will be joined to the next paste.
                Assert.Equal("cd", form.Label3.Text)

                PressCtrlV()
                ' ab is 2 bytes, so 44 spaces pad it to 46 before cd follows. Two lines go out at
                ' once, and the position moves on to 3.
                Assert.Equal("ab" & New String(" "c, 44) & "cd", Clipboard.GetText())
                Assert.Equal("3/3", form.Label1.Text)
                Assert.Equal(String.Empty, form.Label3.Text)

                PressCtrlV()
                ' ef has no line after it, so it goes out alone, and looping brings the position
                ' back to 1/3.
                Assert.Equal("ef", Clipboard.GetText())
                Assert.Equal("1/3", form.Label1.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CtrlVInThisWindowTakesNoLine()
        WithForm1(
            Sub(form)
                Clipboard.SetText("kept")
                Pump(500)
                form.TextBox1.Text = "one" & Environment.NewLine & "two"
                form.Activate()
                RunTool("xdotool", "windowfocus --sync " & form.TextBox1.Handle.ToString())
                PressCtrlV()
                ' With Form1 focused, the clipboard keeps its text and the editor's own paste
                ' inserts it.
                Assert.Equal("kept", Clipboard.GetText())
                Assert.Contains("kept", form.TextBox1.Text)
            End Sub)
    End Sub
End Class
