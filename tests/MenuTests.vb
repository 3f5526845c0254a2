Imports System.IO
Imports System.Text

''' <summary>
''' A copy by another program, or an emptied clipboard, sets the status to Stop, while a copy from
''' the form's own Copy item leaves it at Play.
''' </summary>
Public Class ClipboardWatchTests
    <Fact>
    Public Sub OutsideCopyStopsButCopyMenuIsExemptOnce()
        WithForm1(
            Sub(form)
                form.TextBox1.Text = "one"
                form.TextBox1.SelectAll()
                ' The form already plays because the editor has text, and its own copy does not
                ' stop it.
                form.コピーToolStripMenuItem.PerformClick()
                Pump(500)
                Assert.Equal(ApplicationStatus.Play, Status(form))

                ' xsel offers plain text with none of the form's own clipboard data, so the form
                ' sees a foreign copy.
                OutsideCopy("from elsewhere")
                Assert.Equal(ApplicationStatus.Stop, Status(form))
            End Sub)
    End Sub

    <Fact>
    Public Sub EmptiedClipboardStops()
        WithForm1(
            Sub(form)
                form.TextBox1.Text = "one"
                ' Clearing the clipboard stops pasting even though lines are still queued.
                Clipboard.Clear()
                Pump(500)
                Assert.Equal(ApplicationStatus.Stop, Status(form))
            End Sub)
    End Sub

    <Fact>
    Public Sub StatusButtonTogglesPlayAndStopWithItsIcon()
        WithForm1(
            Sub(form)
                ' The form starts at Stop. Each click flips the status, and the icon object
                ' changes with it.
                Dim stopIcon As Object = form.ToolStatus.Image
                form.ToolStatus.PerformClick()
                Assert.Equal(ApplicationStatus.Play, Status(form))
                Assert.NotSame(stopIcon, form.ToolStatus.Image)
                form.ToolStatus.PerformClick()
                Assert.Equal(ApplicationStatus.Stop, Status(form))
            End Sub)
    End Sub
End Class

Public Class EditorPasteTests
    ''' <summary>
    ''' The editor is emptied first, so the result is what this one paste inserted.
    ''' </summary>
    Private Shared Function PastedBy(ByVal item As ToolStripMenuItem, ByVal form As Form1, ByVal clip As String) As String
        form.TextBox1.Clear()
        OutsideCopy(clip)
        item.PerformClick()
        Return form.TextBox1.Text
    End Function

    <Fact>
    Public Sub ClipsAreReformattedUnlessTurnedOff()
        WithForm1(
            Sub(form)
                ' Leading spaces before the header still let the clip be recognised and
                ' reformatted. Both paste items reformat, and plain text comes through unchanged.
                Assert.StartsWith("MHSX 0.123 装備ｸﾘｯﾌﾟ", PastedBy(form.貼り付けToolStripMenuItem, form, "  " & MhsxClip()))
                Assert.StartsWith("MHSX2 装備ｸﾘｯﾌﾟ Ver1", PastedBy(form.ContextMenuPaste, form, Mhsx2Clip()))
                Assert.Equal("plain", PastedBy(form.ContextMenuPaste, form, "plain"))

                ' Each click turns off reformatting for one format, so the clips are pasted with
                ' their full-width headers.
                form.MenuEditMhsxClip.PerformClick()
                form.MenuEditMhsx2Clip.PerformClick()
                Assert.StartsWith("MHSX 0.123 装備クリップ", PastedBy(form.貼り付けToolStripMenuItem, form, MhsxClip()))
                Assert.StartsWith("MHSX2 装備クリップ Ｖｅｒ１", PastedBy(form.貼り付けToolStripMenuItem, form, Mhsx2Clip()))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClipTooShortToParseIsPastedAsItIs()
        WithForm1(
            Sub(form)
                ' MHSX2Clip throws on a clip this short, and the paste falls back to inserting the
                ' text as it is.
                Assert.Equal("MHSX2 装備クリップ", PastedBy(form.貼り付けToolStripMenuItem, form, "MHSX2 装備クリップ"))
            End Sub)
    End Sub
End Class

Public Class EditMenuTests
    <Fact>
    Public Sub CutCopyAndSelectAllFromBothMenus()
        WithForm1(
            Sub(form)
                form.TextBox1.Text = "hello"
                form.すべて選択ToolStripMenuItem.PerformClick()
                Assert.Equal(5, form.TextBox1.SelectionLength)
                form.ContextMenuCopy.PerformClick()
                Assert.Equal("hello", Clipboard.GetText())
                form.切り取りToolStripMenuItem.PerformClick()
                Assert.Equal(String.Empty, form.TextBox1.Text)

                form.TextBox1.Text = "world"
                Dim corner As Point = form.TextBox1.PointToScreen(New Point(30, 30))
                ' Process.Start does not wait, so the menu is open during the first Pump. Escape
                ' closes it after a second, and the second Pump outlasts that before the items are
                ' clicked.
                Process.Start("xdotool", String.Format("mousemove {0} {1} click 3 sleep 1 key Escape", corner.X, corner.Y))
                Pump(500)
                Assert.True(form.ContextMenuStrip1.Visible)
                Pump(800)
                form.ContextMenuSelectAll.PerformClick()
                form.コピーToolStripMenuItem.PerformClick()
                Assert.Equal("world", Clipboard.GetText())
                form.ContextMenuCut.PerformClick()
                Assert.Equal(String.Empty, form.TextBox1.Text)
                ' Cutting the whole text puts it on the clipboard.
                Assert.Equal("world", Clipboard.GetText())
            End Sub)
    End Sub
End Class

Public Class FileMenuTests
    <Fact>
    Public Sub NewEmptiesEditorLabelsAndQueue()
        WithForm1(
            Sub(form)
                For Each item As ToolStripItem In {form.MenuNew, form.ToolNew}
                    form.TextBox1.Text = "one"
                    item.PerformClick()
                    Assert.Equal(String.Empty, form.TextBox1.Text)
                    Assert.Equal(String.Empty, form.Label2.Text)
                    ' A null Texts field shows that the queue is gone as well.
                    Assert.Null(Field(form, "Texts"))
                    Assert.Equal(ApplicationStatus.Stop, Status(form))
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Types a file name into the dialog of that title once it shows, and accepts it.
    ''' </summary>
    Private Shared Sub AnswerDialog(ByVal title As String, ByVal fileName As String)
        ' The command is started before the dialog opens, because PerformClick blocks while the
        ' dialog is shown. It waits for a visible window with exactly this title, focuses it,
        ' types the name and presses Return.
        Process.Start("sh", "-c ""xdotool search --sync --onlyvisible --name '^" & title & "$' windowfocus --sync %1 sleep 0.3 && xdotool type --delay 20 " & fileName & " && xdotool key Return""")
    End Sub

    <Fact>
    Public Sub SavedListOpensBackTheSameInShiftJis()
        Dim favdir As String = Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "fav")
        ' The fav folder beside the test assembly is removed first, so the test sees it created
        ' anew, and the dialogs are expected to start there.
        If Directory.Exists(favdir) Then Directory.Delete(favdir, True)
        Dim form As Form1 = ShowForm1()
        Try
            form.TextBox1.Text = "一行目" & Environment.NewLine & "second"
            AnswerDialog("Save As", "savedlist")
            form.ToolSave.PerformClick()
            Assert.Equal(favdir, form.SaveFileDialog1.InitialDirectory.Replace("\", "/"))
            ' The file holds the lines in code page 932 with a newline after the last one.
            Assert.Equal(Encoding.GetEncoding(932).GetBytes("一行目" & Environment.NewLine & "second" & Environment.NewLine), File.ReadAllBytes(Path.Combine(favdir, "savedlist.txt")))

            form.MenuNew.PerformClick()
            AnswerDialog("Open", "savedlist.txt")
            form.開くOToolStripMenuItem.PerformClick()
            Assert.Equal(favdir, form.OpenFileDialog1.InitialDirectory.Replace("\", "/"))
            ' The trailing newline reads back as an empty last line. Opening fills Label2 and sets
            ' the status to Play, as typing does.
            Assert.Equal({"一行目", "second", ""}, form.TextBox1.Lines)
            Assert.Equal("一行目", form.Label2.Text)
            Assert.Equal(ApplicationStatus.Play, Status(form))
        Finally
            form.Close()
            Directory.Delete(favdir, True)
        End Try
    End Sub
End Class

Public Class HelpAndExitTests
    <Fact>
    Public Sub VersionInformationShowsNameAndVersion()
        Dim form As Form1 = ShowForm1()
        Dim shown As String = Nothing
        ' PerformClick blocks in the message box's modal loop, but this UI-thread timer still
        ' ticks there. It finds the box by its caption, reads the text through the private
        ' msgbox_text field and closes the box.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms
                                        If box.Text = "ばーじょん情報" Then
                                            shown = CStr(Field(box, "msgbox_text"))
                                            closer.Stop()
                                            box.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        Try
            closer.Start()
            form.バージョン情報ToolStripMenuItem.PerformClick()
            Assert.Equal("こぴぺ名人 v0.23", shown)
        Finally
            closer.Dispose()
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim form As Form1 = ShowForm1()
        form.終了ToolStripMenuItem.PerformClick()
        ' Exit closes and disposes the form once the messages are pumped.
        Pump(100)
        Assert.True(form.IsDisposed)
    End Sub
End Class
