' Feeds a multi-line text to other windows one line at a time: each Ctrl+V pressed while another
' window is active puts the next line on the clipboard. TextBox1_TextChanged rewraps typed or
' loaded text so no line exceeds GetLineLength bytes, copies the lines into Texts and resets
' Counter to 0. kh_KeyboardHooked runs from a global keyboard hook; it reads Texts and Counter,
' writes the clipboard, advances Counter, and SetNextWord shows progress in the three labels.
' Status gates pasting: new text and the tool button start it, and OnClipBoardChanged stops it
' when the clipboard gets content without the PasteData format that did not come from CopyText.
Imports System.Text
Imports HongliangSoft.Utilities.Gui

Public Class Form1

    Private Const ApplicationName As String = "こぴぺ名人"
    Private Const ApplicationVersion As String = "v0.23"
    Private VersionText As String = ApplicationName & " " & ApplicationVersion
    Private Const FavoritesDirName As String = "fav"

    ''' <summary>
    ''' Global hook that sees key events for every window, so Ctrl+V can be caught while other
    ''' applications have focus; it is created in Form1_Load and disposed on FormClosing.
    ''' </summary>
    Private WithEvents kh As KeyboardHook

    ''' <summary>
    ''' The hook reports raw key events with no modifier state, so Ctrl being held is tracked here
    ''' from the Control keys' down and up events.
    ''' </summary>
    Private IsCtrl As Boolean = False
    Private EditType As EditType = Global.EditType.Chat
    Private IsOneLiner As Boolean = False
    Private IsLoop As Boolean = False
    Private CanEditMhsxClip As Boolean = True
    Private CanEditMhsx2Clip As Boolean = True
    ''' <summary>
    ''' Index into Texts of the next line to hand out; -1 means there is nothing left to paste,
    ''' either because no text is loaded or because a non-looping run has finished.
    ''' </summary>
    Private Counter As Integer = -1
    ''' <summary>
    ''' Snapshot of TextBox1.Lines taken after wrapping; Nothing while the box is empty.
    ''' </summary>
    Private Texts() As String = Nothing

    Private cbv As ClipboardViewer
    Private PrevPasteData As DataObject
    ''' <summary>
    ''' Clipboard format named after the PasteData type; clipboard contents that carry it were
    ''' written by kh_KeyboardHooked.
    ''' </summary>
    Private PasteDataFormat As DataFormats.Format = DataFormats.GetFormat(GetType(PasteData).Name)
    Private _Status As ApplicationStatus = ApplicationStatus.Play
    ''' <summary>
    ''' The setter calls OnStatusChanged only when the value really changes, so repeated assignments
    ''' of the same status do not redraw the tool button.
    ''' </summary>
    Private Property Status() As ApplicationStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As ApplicationStatus)
            If Not value.Equals(_Status) Then
                _Status = value
                OnStatusChanged(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Set when the wrapping pass in TextBox1_TextChanged changes the text, so that the nested
    ''' TextChanged raised by its own assignment to TextBox1.Text returns at once.
    ''' </summary>
    Private IsChanged As Boolean = False
    ''' <summary>
    ''' Tells OnClipBoardChanged that the next clipboard change came from CopyText and must not stop
    ''' pasting; it is reset by that notification.
    ''' </summary>
    Private MineCopy As Boolean = False

    Private Sub OnStatusChanged(ByVal st As ApplicationStatus)
        With ToolStatus
            Select Case st
                Case ApplicationStatus.Play
                    .Image = My.Resources.control_play_blue
                Case ApplicationStatus.Stop
                    .Image = My.Resources.control_play
            End Select
        End With
    End Sub

    Sub New()
        ' Created before InitializeComponent so clipboard notifications are wired from the start;
        ' OnClipBoardChanged handles them.
        cbv = New ClipboardViewer(Me)
        AddHandler cbv.ClipboardChanged, AddressOf Me.OnClipBoardChanged
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' Mono's TextBox has a context menu of its own by default, which would hide
        ' ContextMenuStrip1.
        TextBox1.ContextMenu = Nothing

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        kh = New KeyboardHook
        Init()
        ' Fixes the minimum size to the size the form has once loaded, so it can be enlarged but
        ' not shrunk below its designer layout.
        MinimumSize = New Drawing.Size(Width, Height)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        kh.Dispose()
    End Sub

    Private Sub Init()
        ' Clearing a non-empty box raises TextChanged, whose empty branch resets Texts to Nothing,
        ' Counter to -1 and the labels.
        Status = ApplicationStatus.Stop
        TextBox1.Clear()
        Label1.Text = String.Empty
        Label2.Text = String.Empty
        Label3.Text = String.Empty
    End Sub

    Private Sub kh_KeyboardHooked(ByVal sender As Object, ByVal e As HongliangSoft.Utilities.Gui.KeyboardHookedEventArgs) Handles kh.KeyboardHooked
        ' Control key events only update IsCtrl and never trigger a paste.
        If e.KeyCode = Keys.LControlKey OrElse e.KeyCode = Keys.RControlKey Then
            Select Case e.UpDown
                Case KeyboardUpDown.Up
                    IsCtrl = False
                Case KeyboardUpDown.Down
                    IsCtrl = True
            End Select
            Exit Sub
        End If

        '
        ' キーが離された時はスルーする
        '
        If e.UpDown = KeyboardUpDown.Up Then
            Exit Sub
        End If

        If Me.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        '
        ' 貼り付け機能の稼働中なら次のワードを設定する
        '
        If Not Status.Equals(ApplicationStatus.Play) Then
            Exit Sub
        End If

        If IsCtrl AndAlso e.KeyCode = Keys.V Then
            ' When this form is active, Ctrl+V pastes into TextBox1 as usual and the sequence does
            ' not advance.
            If Me.Equals(Form.ActiveForm) Then
                Exit Sub
            End If


            ' After a non-looping run ends, the next Ctrl+V clears Texts and the clipboard if the
            ' clipboard still holds the last line, so that line is not pasted a second time. Texts
            ' then stays Nothing until the text is edited or reloaded.
            If Counter < 0 Then

                If Texts IsNot Nothing Then
                    Dim PrevWord As String = If(Texts(Texts.Length - 1).Equals(String.Empty), " ", Texts(Texts.Length - 1))
                    Dim ClipBoardCurrentText As String = System.Windows.Forms.Clipboard.GetText()
                    If PrevWord.Equals(ClipBoardCurrentText) Then
                        Texts = Nothing
                        Clipboard.Clear()
                    End If
                End If
                Exit Sub
            End If

            ' Empty lines are sent as a single space because DataObject.SetText rejects an empty
            ' string; the check at 120 uses the same substitution.
            Dim Word As String = If(Texts(Counter).Equals(String.Empty), " ", Texts(Counter))

            If IsOneLiner AndAlso Counter < Texts.Length - 1 Then
                Counter += 1
                Word = Word.PadRightWithSpace(GetLineLength) & If(Texts(Counter).Equals(String.Empty), " ", Texts(Counter))
            End If

            Try
                Dim DataObj As New DataObject
                DataObj.SetText(Word)
                ' Tagging the data with PasteDataFormat makes OnClipBoardChanged recognise this
                ' write and leave Status unchanged.
                DataObj.SetData(PasteDataFormat.Name, New PasteData(Counter, Word))
                PrevPasteData = DataObj
                Clipboard.SetDataObject(DataObj)
            Catch ex As Exception
                ' When the clipboard cannot be set, Counter is not advanced, so the next Ctrl+V
                ' tries the same line again; in one-liner mode Counter has already moved one step.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            Counter += 1

            ' Past the last line, Counter either wraps to 0 or becomes -1, which ends the run and
            ' clears the labels.
            If Texts.Length - 1 < Counter Then
                If IsLoop Then
                    Counter = 0
                Else
                    Counter = -1
                    Label1.Text = String.Empty
                    Label2.Text = String.Empty
                    Label3.Text = String.Empty
                    Exit Sub
                End If
            End If

            SetNextWord(Counter)

        End If
    End Sub

    Private Sub SetNextWord(ByVal index As Integer)
        ' Checks the Counter field, not index; every call passes Counter, so -1 leaves the labels
        ' unchanged.
        If Texts IsNot Nothing AndAlso 0 <= Counter Then
            ' Label1 shows a 1-based position such as "2/3", Label2 the line to be sent next, and
            ' Label3 the line that one-liner mode will join to it.
            Label1.Text = String.Format("{0}/{1}", index + 1, Texts.Length)
            Label2.Text = Texts(index)
            If IsOneLiner AndAlso index < Texts.Length - 1 Then
                Label3.Text = Texts(index + 1)
            Else
                Label3.Text = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maximum line length in bytes: 46 for Chat and 32 for Comment, -1 for any other EditType
    ''' value.
    ''' </summary>
    Private Function GetLineLength() As Integer
        Dim ret As Integer = -1
        If EditType = Global.EditType.Chat Then
            ret = 46
        ElseIf EditType = Global.EditType.Comment Then
            ret = 32
        End If

        Return ret
    End Function


    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If IsChanged Then
            IsChanged = False
            Exit Sub
        End If

        ' Caret position is saved because reassigning TextBox1.Text below moves the caret.
        Dim SelStart As Integer = TextBox1.SelectionStart
        Dim StartIndex As Integer = TextBox1.GetFirstCharIndexOfCurrentLine()
        Dim IsBeforeSepChar As Boolean = False

        ' If the text between the start of the caret's line and the caret is longer than the line
        ' length, the wrap will insert a break before the caret, and the caret has to move past
        ' it.
        If StartIndex < SelStart Then
            IsBeforeSepChar = TextBox1.Text.Substring(StartIndex, SelStart - StartIndex).GetByteCount > GetLineLength()
        End If

        If TextBox1.Text <> String.Empty Then
            Dim List As New List(Of String)
            Dim Len As Integer = GetLineLength()
            ' Only lines over the limit are split, and lines are never joined, so switching to
            ' Comment and back to Chat leaves the 32-byte pieces split.
            For i As Integer = 0 To TextBox1.Lines.Length - 1
                If TextBox1.Lines(i).GetByteCount > Len Then
                    Dim SplitText() As String = SplitLine(TextBox1.Lines(i), Len)
                    List.AddRange(SplitText)
                    IsChanged = True
                Else
                    List.Add(TextBox1.Lines(i))
                End If
            Next
            TextBox1.Text = String.Join(Environment.NewLine, List)
            ' Every edit takes a new snapshot and restarts pasting from the first line.
            Texts = TextBox1.Lines
            Counter = 0
            SetNextWord(Counter)

            ' 途中に挿入した場合は文字列長による折り返し文字を吸収するように調整する
            TextBox1.SelectionStart = SelStart
            ' Moves the caret past the inserted line break so it stays after the same character.
            ' Only one inserted break is allowed for.
            TextBox1.SelectionStart += If(IsBeforeSepChar, Environment.NewLine.Length, 0)

            ' Entering text starts pasting; emptying the box in the Else branch stops it.
            If Status.Equals(ApplicationStatus.Stop) Then
                Status = ApplicationStatus.Play
            End If
        Else
            Texts = Nothing
            Counter = -1
            Label1.Text = String.Empty
            Label2.Text = String.Empty
            Label3.Text = String.Empty
            If Status.Equals(ApplicationStatus.Play) Then
                Status = ApplicationStatus.Stop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeatedly cuts off the longest prefix that fits in len bytes and keeps the remainder as the
    ''' last piece. For example, if GetByteCount counts each character of "あいう" as two, len 4 gives
    ''' "あい" and "う".
    ''' </summary>
    Private Function SplitLine(ByVal str As String, ByVal len As Integer) As String()
        Dim left As String
        Dim list As New List(Of String)

        While len < str.GetByteCount
            left = GetMultiByteLeft(str, len)
            list.Add(left)
            str = str.Substring(left.Length)
        End While

        list.Add(str)

        Return list.ToArray
    End Function

    ''' <summary>
    ''' Builds prefixes one character at a time and returns the longest whose byte count does not
    ''' exceed len, or an empty string when even the first character does not fit.
    ''' </summary>
    Private Function GetMultiByteLeft(ByVal str As String, ByVal len As Integer) As String
        Dim ret As String = String.Empty

        For i As Integer = 1 To str.Length
            If str.Substring(0, i).GetByteCount > len Then
                Exit For
            Else
                ret = str.Substring(0, i)
            End If
        Next

        Return ret
    End Function

    Private Sub OnClipBoardChanged(ByVal sender As Object, ByVal e As ClipboardEventArgs)
        ' A notification without data is handled as an empty DataObject, which has no PasteData
        ' format, so it takes the Else branch.
        Dim data As IDataObject = If(e.Data, New DataObject)

        If data.GetDataPresent(PasteDataFormat.Name) Then
            Dim d As PasteData = CType(data.GetData(PasteDataFormat.Name), PasteData)

            If Not d.Equals(PrevPasteData) Then
            End If
        Else
            ' Any clipboard change that has no PasteData format and was not caused by CopyText
            ' stops pasting, so copying something in another application ends the run.
            If Not MineCopy Then
                Status = ApplicationStatus.Stop
            Else
                MineCopy = False
            End If
        End If
    End Sub

    Private Sub すべて選択ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles すべて選択ToolStripMenuItem.Click
        TextBox1.SelectAll()
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        CopyText()
    End Sub

    Private Sub 貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けToolStripMenuItem.Click
        PasteText()
    End Sub

    Private Sub 切り取りToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切り取りToolStripMenuItem.Click
        TextBox1.Cut()
    End Sub

    Private Sub チャットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles チャットToolStripMenuItem.Click
        ChangeEditType(sender)
    End Sub

    Private Sub コメントToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コメントToolStripMenuItem.Click
        ChangeEditType(sender)
    End Sub

    Private Sub ループするToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ループするToolStripMenuItem.Click
        IsLoop = CType(sender, ToolStripMenuItem).Checked
    End Sub

    Private Sub 一行に連結するToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 一行に連結するToolStripMenuItem.Click
        IsOneLiner = CType(sender, ToolStripMenuItem).Checked
        SetNextWord(Counter)
    End Sub

    Private Sub MenuEditMhsxClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditMhsxClip.Click
        CanEditMhsxClip = CType(sender, ToolStripMenuItem).Checked
    End Sub

    Private Sub MenuEditMhsx2Clip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEditMhsx2Clip.Click
        CanEditMhsx2Clip = CType(sender, ToolStripMenuItem).Checked
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        MsgBox(VersionText, MsgBoxStyle.Information, "ばーじょん情報")
    End Sub

    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        Init()
    End Sub

    Private Sub 開くOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 開くOToolStripMenuItem.Click
        OpenFile()
    End Sub

    Private Sub 保存SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存SToolStripMenuItem.Click
        SaveFile()
    End Sub

    Private Sub ContextMenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuSelectAll.Click
        TextBox1.SelectAll()
    End Sub

    Private Sub ContextMenuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuPaste.Click
        PasteText()
    End Sub

    Private Sub ContextMenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuCopy.Click
        CopyText()
    End Sub

    Private Sub ContextMenuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuCut.Click
        TextBox1.Cut()
    End Sub

    Private Sub ToolNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolNew.Click
        Init()
    End Sub

    Private Sub ToolOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolOpen.Click
        OpenFile()
    End Sub

    Private Sub ToolSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolSave.Click
        SaveFile()
    End Sub

    Private Sub CopyText()
        ' Set before copying so the clipboard notification caused by this copy does not stop
        ' pasting. With no selection nothing is copied and no notification would clear it.
        If TextBox1.SelectionLength > 0 Then
            MineCopy = True
            TextBox1.Copy()
        End If
    End Sub

    Private Sub PasteText()
        Try
            ' Leading whitespace is trimmed only for format detection; the plain TextBox1.Paste
            ' fallback pastes the clipboard unchanged.
            Dim str As String = GetClipboard.TrimStart
            ' Clipboard text in either recognised clip format, if its menu option is on, is
            ' replaced by the ToString of the parsed object; any exception falls back to a plain
            ' paste.
            If CanEditMhsxClip AndAlso IsMhsxClip(str) Then
                Dim mhsxclip As New MHSXClip(str)
                TextBox1.SelectedText = mhsxclip.ToString
            ElseIf CanEditMhsx2Clip AndAlso IsMhsx2Clip(str) Then
                Dim mhsx2clip As New MHSX2Clip(str)
                TextBox1.SelectedText = mhsx2clip.ToString
            Else
                TextBox1.Paste()
            End If
        Catch ex As Exception
            TextBox1.Paste()
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string when the clipboard holds no text.
    ''' </summary>
    Public Function GetClipboard() As String
        Dim data As IDataObject = Clipboard.GetDataObject()
        Dim ret As String = String.Empty
        If data.GetDataPresent(DataFormats.Text) Then
            ret = CStr(data.GetData(DataFormats.Text))
        End If

        Return ret
    End Function

    Private Function IsMhsxClip(ByVal str As String) As Boolean
        ' Matches text that starts with "MHSX 0." followed by three digits, a space and the clip
        ' label.
        Return System.Text.RegularExpressions.Regex.IsMatch(str, "^MHSX 0\.[0-9]{3} 装備クリップ")
    End Function

    Private Function IsMhsx2Clip(ByVal str As String) As Boolean
        Return str.StartsWith("MHSX2 装備クリップ")
    End Function

    Private Sub ChangeEditType(ByVal sender As Object)
        ' Both menu items are unchecked and the clicked one is then checked, so they act as a
        ' radio pair.
        Dim Item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        チャットToolStripMenuItem.Checked = False
        コメントToolStripMenuItem.Checked = False

        If Item Is チャットToolStripMenuItem Then
            EditType = Global.EditType.Chat
        ElseIf Item Is コメントToolStripMenuItem Then
            EditType = Global.EditType.Comment
        End If

        Item.Checked = True

        ' Runs the wrap pass again with the new line length, which also resets Counter to 0.
        TextBox1_TextChanged(Me, Nothing)
    End Sub

    Private Sub OpenFile()
        ' Files are opened from and saved to a "fav" folder next to the executable, which is
        ' created if it does not exist.
        Dim favdir As String = My.Application.Info.DirectoryPath & "\" & FavoritesDirName
        Dim di As New System.IO.DirectoryInfo(favdir)
        If Not di.Exists Then
            MkDir(favdir)
        End If
        OpenFileDialog1.InitialDirectory = favdir

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Code page 932 (Shift_JIS) is used for reading and writing. Setting TextBox1.Text
            ' raises TextChanged, which wraps the loaded text and starts pasting.
            Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
            TextBox1.Text = System.IO.File.ReadAllText(OpenFileDialog1.FileName, sjis)
        End If
    End Sub

    Private Sub SaveFile()
        Dim favdir As String = My.Application.Info.DirectoryPath & "\" & FavoritesDirName
        Dim di As New System.IO.DirectoryInfo(favdir)
        If Not di.Exists Then
            MkDir(favdir)
        End If
        SaveFileDialog1.InitialDirectory = favdir

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
            ' Writes TextBox1.Lines as they are after wrapping, so the saved file already contains
            ' the split lines.
            System.IO.File.WriteAllLines(SaveFileDialog1.FileName, TextBox1.Lines, sjis)

        End If
    End Sub

    Private Sub ToolStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStatus.Click
        ' Toggling to Play with no text has no effect on pasting, because kh_KeyboardHooked stops
        ' at Counter -1.
        Select Case Status
            Case ApplicationStatus.Play
                Status = ApplicationStatus.Stop
            Case ApplicationStatus.Stop
                Status = ApplicationStatus.Play
        End Select
    End Sub

End Class
