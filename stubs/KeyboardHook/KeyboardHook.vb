' Stand-in for the HongliangSoft global keyboard hook, which hooks Windows' low-level keyboard
' input. On X11 it polls the display's keyboard state on a short timer and reports each press and
' release of the keys the program reacts to, whichever window has the focus.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace HongliangSoft.Utilities.Gui

    Public Enum KeyboardUpDown
        Down
        Up
    End Enum

    Public Class KeyboardHookedEventArgs
        Inherits EventArgs

        Private ReadOnly _KeyCode As Keys
        Private ReadOnly _UpDown As KeyboardUpDown

        Public Sub New(ByVal keyCode As Keys, ByVal upDown As KeyboardUpDown)
            _KeyCode = keyCode
            _UpDown = upDown
        End Sub

        Public ReadOnly Property KeyCode() As Keys
            Get
                Return _KeyCode
            End Get
        End Property

        Public ReadOnly Property UpDown() As KeyboardUpDown
            Get
                Return _UpDown
            End Get
        End Property
    End Class

    Public Class KeyboardHook
        Implements IDisposable

        ''' <summary>
        ''' The keys watched, with their X keysyms: Control_L, Control_R and v.
        ''' </summary>
        Private Shared ReadOnly WatchedKeys As Keys() = {Keys.LControlKey, Keys.RControlKey, Keys.V}
        Private Shared ReadOnly KeySyms As Integer() = {&HFFE3, &HFFE4, &H76}

        Private ReadOnly display As IntPtr
        Private ReadOnly keyCodes(WatchedKeys.Length - 1) As Byte
        Private ReadOnly isDown(WatchedKeys.Length - 1) As Boolean
        Private WithEvents pollTimer As New Timer With {.Interval = 20}

        Public Event KeyboardHooked(ByVal sender As Object, ByVal e As KeyboardHookedEventArgs)

        <DllImport("libX11")> _
        Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
        End Function

        <DllImport("libX11")> _
        Private Shared Function XCloseDisplay(ByVal display As IntPtr) As Integer
        End Function

        <DllImport("libX11")> _
        Private Shared Function XKeysymToKeycode(ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
        End Function

        <DllImport("libX11")> _
        Private Shared Function XQueryKeymap(ByVal display As IntPtr, ByVal keys As Byte()) As Integer
        End Function

        Public Sub New()
            display = XOpenDisplay(IntPtr.Zero)
            For i As Integer = 0 To WatchedKeys.Length - 1
                keyCodes(i) = XKeysymToKeycode(display, New IntPtr(KeySyms(i)))
            Next
            pollTimer.Start()
        End Sub

        Private Sub Poll(ByVal sender As Object, ByVal e As EventArgs) Handles pollTimer.Tick
            Dim keys(31) As Byte
            XQueryKeymap(display, keys)
            For i As Integer = 0 To WatchedKeys.Length - 1
                Dim down As Boolean = (keys(keyCodes(i) \ 8) And (1 << (keyCodes(i) Mod 8))) <> 0
                ' A held key gives one Down here, and a press and release within one 20 ms tick
                ' gives nothing. The Windows low-level hook reports every key event, auto-repeats
                ' included.
                If down <> isDown(i) Then
                    isDown(i) = down
                    RaiseEvent KeyboardHooked(Me, New KeyboardHookedEventArgs(WatchedKeys(i), If(down, KeyboardUpDown.Down, KeyboardUpDown.Up)))
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            pollTimer.Dispose()
            XCloseDisplay(display)
        End Sub
    End Class
End Namespace
