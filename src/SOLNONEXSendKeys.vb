' Sends keystrokes to the focused window through Windows Forms SendKeys, and skips or redirects
' the send when CLN__STD.IsBis reports True.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Public Class SOLNONEXSendKeys


    Private Declare Auto Function SendMessage Lib "user32.dll" ( _
                 ByVal hWnd As IntPtr, _
                 ByVal Msg As Integer, _
                 ByVal wParam As Integer, _
    ByRef lParam As IntPtr) As IntPtr
    Private Declare Auto Function PostMessage Lib "user32.dll" ( _
                 ByVal hWnd As IntPtr, _
                 ByVal Msg As Integer, _
                 ByVal wParam As Integer, _
    ByRef lParam As IntPtr) As IntPtr

    <DllImport("user32", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SendMessageKeyUpDown(ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
    End Function

    Public Shared Sub Send(hWnd As Integer, strTesto As String)

        If CLN__STD.IsBis() Then Return

        ' Send queues the keys and returns at once, and any exception from it is swallowed, so a
        ' failed send is silent.
        Try
            System.Windows.Forms.SendKeys.Send(strTesto)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub SendWait(hWnd As Integer, strTesto As String)

        ' SendWait blocks until the target has processed the keys. When IsBis is True the call
        ' goes to Send, which checks IsBis again and returns without sending.
        If Not CLN__STD.IsBis() Then
            System.Windows.Forms.SendKeys.SendWait(strTesto)
        Else
            SOLNONEXSendKeys.Send(hWnd, strTesto)
        End If
    End Sub
End Class
