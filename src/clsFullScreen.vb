''' <summary>
''' Makes a form borderless and maximized, then asks the shell to hide the taskbar, input-panel
''' button and Start icon for it. The window handle is found by capturing the mouse to the form and
''' reading GetCapture.
''' </summary>
Public Class clsFullScreen

    ' =============== API Declarations =================
    Private Declare Function SHFullScreen Lib "aygshell.dll" (ByVal hwndRequester As IntPtr, ByVal dwState As Integer) As Integer

    Private Declare Function GetCapture Lib "coredll.dll" Alias "GetCapture" () As IntPtr

    ''' <summary>
    ''' Flags are single bits in show/hide pairs; only the hide values are sent.
    ''' </summary>
    Const SHFS_SHOWTASKBAR As Integer = 1
    Const SHFS_HIDETASKBAR As Integer = 2
    Const SHFS_SHOWSIPBUTTON As Integer = 4
    Const SHFS_HIDESIPBUTTON As Integer = 8
    Const SHFS_SHOWSTARTICON As Integer = 16
    Const SHFS_HIDESTARTICON As Integer = 32

    Public Sub New(ByRef theForm As System.Windows.Forms.Form)

        Dim hwnd As IntPtr
        With theForm
            ' Capture must be on when GetCapture runs so it returns this form's handle.
            .Capture = True
            ' The device's shell DLLs are missing off the device; the form then keeps only the
            ' properties set below.
            Try : hwnd = GetCapture() : Catch ex As DllNotFoundException : End Try
            .Capture = False
            .ControlBox = False
            .MaximizeBox = False
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
        End With

        Try
            ' Each flag goes in its own call, one after another.
            SHFullScreen(hwnd, SHFS_HIDETASKBAR)
            SHFullScreen(hwnd, SHFS_HIDESIPBUTTON)
            SHFullScreen(hwnd, SHFS_HIDESTARTICON)
        Catch ex As DllNotFoundException
        End Try

    End Sub
End Class
