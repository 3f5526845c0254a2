' Hooks a form's window into the Win32 clipboard viewer chain and raises ClipboardChanged with the
' current clipboard data whenever the clipboard changes. ClipboardViewer attaches to the form's
' handle when the form creates it, registers with SetClipboardViewer and keeps the next viewer's
' handle. When the handle is destroyed, it unlinks itself with ChangeClipboardChain. WndProc
' passes both chain messages on to the next viewer so later viewers keep working.
' ClipboardEventArgs only carries the data object to handlers.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Public Class ClipboardEventArgs
    Inherits EventArgs

    Public ReadOnly Property Data() As IDataObject
        Get
            Return _data
        End Get
    End Property
    Private _data As IDataObject

    Public Sub New(ByVal iobj As IDataObject)
        _data = iobj
    End Sub
End Class

<PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
Friend Class ClipboardViewer
    Inherits NativeWindow
    Private parent As Form
    ''' <summary>
    ''' Next viewer in the chain as returned by SetClipboardViewer; zero when this window is the
    ''' last viewer.
    ''' </summary>
    Private NextHandle As IntPtr
    Private Const WM_DRAWCLIPBOARD As Integer = &H308

    Private Const WM_CHANGECBCHAIN As Integer = &H30D

    <DllImport("user32")> _
    Public Shared Function SetClipboardViewer(ByVal hWndNewViewer As IntPtr) As IntPtr
    End Function

    <DllImport("user32")> _
    Public Shared Function ChangeClipboardChain( _
    ByVal hWndRemove As IntPtr, _
    ByVal hWndNewNext As IntPtr) As IntPtr
    End Function

    <DllImport("user32", CharSet:=CharSet.Auto)> _
    Public Shared Function SendMessage( _
    ByVal hWnd As IntPtr, _
    ByVal Msg As Integer, _
    ByVal wParam As IntPtr, _
    ByVal lParam As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Registration happens only in the HandleCreated handler, so no clipboard events arrive until
    ''' the form creates or recreates its handle after construction.
    ''' </summary>
    Public Sub New(ByVal parent As Form)
        ' Add handlers for the form's handle creation/destruction.
        AddHandler parent.HandleCreated, AddressOf OnHandleCreated
        AddHandler parent.HandleDestroyed, AddressOf OnHandleDestroyed

        Me.parent = parent
    End Sub

    Public Event ClipboardChanged As cbEventHandler

    Delegate Sub cbEventHandler(ByVal sender As Object, ByVal ev As ClipboardEventArgs)

    Friend Sub OnHandleCreated(ByVal sender As Object, ByVal e As EventArgs)
        ' Assign the Handle.
        Me.AssignHandle(DirectCast(sender, Form).Handle)
        ' Add this form to the chain of clipboard viewers
        NextHandle = SetClipboardViewer(Me.Handle)
    End Sub

    Friend Sub OnHandleDestroyed(ByVal sender As Object, ByVal e As EventArgs)
        ' Restore the chain after this form kills its handle.
        ChangeClipboardChain(Me.Handle, NextHandle)

        ' Get rid of the handle.
        Me.ReleaseHandle()
    End Sub

    Protected Overloads Overrides Sub WndProc(ByRef msg As Message)
        ' Defined values from winuser.h
        Select Case msg.Msg
            Case WM_DRAWCLIPBOARD
                RaiseEvent ClipboardChanged(Me, _
                                            New ClipboardEventArgs(Clipboard.GetDataObject))

                ' Forwarding the notification is what keeps viewers registered after this one
                ' informed.
                If NextHandle <> IntPtr.Zero Then
                    SendMessage(NextHandle, msg.Msg, msg.WParam, msg.LParam)
                End If

            Case WM_CHANGECBCHAIN
                ' WParam is the window leaving the chain and LParam its successor; if the leaving
                ' window is our next viewer, the successor takes its place, otherwise the message
                ' is passed along.
                If msg.WParam = NextHandle Then
                    NextHandle = msg.LParam
                End If
                If NextHandle <> IntPtr.Zero Then
                    SendMessage(NextHandle, msg.Msg, msg.WParam, msg.LParam)
                End If
        End Select
        ' Both chain messages still reach the form's normal processing after being handled here.
        MyBase.WndProc(msg)
    End Sub

End Class
