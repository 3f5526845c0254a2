Public Class PasteByLineTests
    Private Shared Function QueuedForm(ByVal ParamArray lines As String()) As Form1
        Dim form As Form1 = ShowForm1()
        form.TextBox1.Text = String.Join(Environment.NewLine, lines)
        Return form
    End Function

    <Fact>
    Public Sub EachCtrlVElsewhereHandsOnTheNextLineThenClears()
        Dim form As Form1 = QueuedForm("one", "two")
        Dim other As Form = ShowOtherWindow()
        Try
            PressCtrlV()
            Assert.Equal("one", Clipboard.GetText())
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
        Finally
            other.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LoopStartsOverAndOneLinerJoinsPaddedLines()
        Dim form As Form1 = QueuedForm("ab", "cd", "ef")
        Dim other As Form = ShowOtherWindow()
        Try
            form.ループするToolStripMenuItem.PerformClick()
            form.一行に連結するToolStripMenuItem.PerformClick()
            Assert.Equal("cd", form.Label3.Text)

            PressCtrlV()
            Assert.Equal("ab" & New String(" "c, 44) & "cd", Clipboard.GetText())
            Assert.Equal("3/3", form.Label1.Text)
            Assert.Equal(String.Empty, form.Label3.Text)

            PressCtrlV()
            Assert.Equal("ef", Clipboard.GetText())
            Assert.Equal("1/3", form.Label1.Text)
        Finally
            other.Close()
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CtrlVInThisWindowTakesNoLine()
        Dim form As Form1 = QueuedForm("one", "two")
        Try
            Clipboard.SetText("kept")
            Pump(500)
            form.ToolStatus.PerformClick()
            form.Activate()
            RunTool("xdotool", "windowfocus --sync " & form.TextBox1.Handle.ToString())
            PressCtrlV()
            Assert.Equal("kept", Clipboard.GetText())
            Assert.Contains("kept", form.TextBox1.Text)
        Finally
            form.Close()
        End Try
    End Sub
End Class
