Imports System.Reflection

Public Class StartTests
    <Fact>
    Public Sub MainFormStartsWithHookAndStatusIcon()
        Dim app As New Global.System.Runtime.CompilerServices.My.MyApplication
        ' OnCreateMainForm builds the main form as application start-up does, so the test sees the
        ' form with its keyboard hook, Stop status, status icon and title.
        GetType(Global.System.Runtime.CompilerServices.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim form As Form1 = CType(app.ApplicationContext.MainForm, Form1)
        Try
            form.Show()
            Pump(300)
            Assert.True(form.IsHandleCreated)
            Assert.NotNull(Field(form, "_kh"))
            Assert.Equal(ApplicationStatus.Stop, Status(form))
            Assert.NotNull(form.ToolStatus.Image)
            Assert.Equal("こぴぺ名人", form.Text)
        Finally
            form.Close()
        End Try
    End Sub
End Class
