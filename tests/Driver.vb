Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 on the Xvfb display: pumps its messages, reads its private state and sends keys
''' and outside copies from other X clients.
''' </summary>
Module Driver
    Sub Pump(ByVal milliseconds As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < milliseconds
    End Sub

    Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Function Status(ByVal form As Form1) As ApplicationStatus
        Return CType(Field(form, "_Status"), ApplicationStatus)
    End Function

    Sub RunTool(ByVal tool As String, ByVal args As String, Optional ByVal input As String = Nothing)
        Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardInput = input IsNot Nothing}
        Using p As Process = Process.Start(info)
            If input IsNot Nothing Then
                p.StandardInput.Write(input)
                p.StandardInput.Close()
            End If
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Holds Ctrl+V for a while in whichever window has the focus, as a user does.
    ''' </summary>
    Sub PressCtrlV()
        RunTool("xdotool", "keydown ctrl keydown v")
        Pump(200)
        RunTool("xdotool", "keyup v keyup ctrl")
        Pump(400)
    End Sub

    ''' <summary>
    ''' A copy made by another program; xsel offers only the text, as Windows programs do.
    ''' </summary>
    Sub OutsideCopy(ByVal text As String)
        RunTool("xsel", "-b -i", text)
        Pump(500)
    End Sub

    Function ShowForm1() As Form1
        Dim form As New Form1
        form.Show()
        Pump(300)
        Return form
    End Function

    ''' <summary>
    ''' Runs a test on a new Form1, shown, and closes the form after it.
    ''' </summary>
    Sub WithForm1(ByVal test As Action(Of Form1))
        Dim form As Form1 = ShowForm1()
        Try
            test(form)
        Finally
            form.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Another window takes the focus, so that Form1 is not the active form.
    ''' </summary>
    Function ShowOtherWindow() As Form
        Dim other As New Form With {.Text = "other"}
        other.Show()
        other.Activate()
        Pump(300)
        Return other
    End Function
End Module
