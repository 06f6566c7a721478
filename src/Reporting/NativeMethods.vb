Namespace Reporting
''' <summary>
''' The Windows calls HelpLauncher talks to the help program through: finding its windows,
''' bringing one to the front, handing text to the receive window (WM_COPYDATA) and starting the
''' program. Window handles are Integers, as the callers keep them.
''' </summary>
Friend Module NativeMethods

    Private Const WM_COPYDATA As Integer = &H4A

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)>
    Private Structure CopyDataStruct
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

    Private Declare Auto Function FindWindowNative Lib "user32" Alias "FindWindow" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Function SetForegroundWindowNative Lib "user32" Alias "SetForegroundWindow" (ByVal hWnd As IntPtr) As Integer
    Private Declare Auto Function SendMessageNative Lib "user32" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByRef lParam As CopyDataStruct) As IntPtr

    ''' <summary>The handle of the top window with this class and title (Nothing matches any), or 0.</summary>
    Public Function FindWindow(ByVal className As String, ByVal windowTitle As String) As Integer
        Return CInt(FindWindowNative(className, windowTitle).ToInt64())
    End Function

    ''' <summary>Brings the window to the front; nonzero when it did.</summary>
    Public Function SetForegroundWindow(ByVal hWnd As Integer) As Integer
        Return SetForegroundWindowNative(New IntPtr(hWnd))
    End Function

    ''' <summary>
    ''' Sends text to the window with this title as a WM_COPYDATA message (the text's Unicode
    ''' characters with a closing zero). Nothing is sent when no such window is open.
    ''' </summary>
    Public Sub SendTextToWindow(ByVal windowTitle As String, ByVal text As String)
        Dim hWnd As IntPtr = FindWindowNative(Nothing, windowTitle)
        If hWnd = IntPtr.Zero Then Exit Sub
        Dim buffer As IntPtr = System.Runtime.InteropServices.Marshal.StringToHGlobalUni(If(text, ""))
        Try
            Dim data As CopyDataStruct
            data.dwData = IntPtr.Zero
            data.cbData = (If(text, "").Length + 1) * 2
            data.lpData = buffer
            SendMessageNative(hWnd, WM_COPYDATA, IntPtr.Zero, data)
        Finally
            System.Runtime.InteropServices.Marshal.FreeHGlobal(buffer)
        End Try
    End Sub

    ''' <summary>Starts the program with the arguments; its process id, or 0 when it could not start.</summary>
    Public Function StartProgram(ByVal program As String, ByVal arguments As String) As Integer
        Try
            Dim started As System.Diagnostics.Process = System.Diagnostics.Process.Start(program, arguments)
            If started Is Nothing Then Return 0
            Return started.Id
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Module
End Namespace
