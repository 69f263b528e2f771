' Declares the user32 entry points used to read the cursor position, get the desktop window and
' its device context, read and invalidate window rectangles, show or hide the cursor and send key
' events, along with the structures and flag values they exchange.
Imports System.Runtime.InteropServices
Friend Class User32

    Public Enum eKeyEvents
        ''' <summary>
        ''' These are the dwFlags values for keybd_event: 0 presses the key and 2 releases it.
        ''' </summary>
        KEYEVENTF_KEYDOWN = 0
        KEYEVENTF_KEYUP = 2
    End Enum

    Structure POINTAPI
        Public x As Long
        Public y As Long
        Public ReadOnly Property MOUSE_X() As Long
            Get
                ' GetCursorPos fills the first 8 bytes, so x holds both 32-bit coordinates; the
                ' left shift and the arithmetic right shift keep the sign-extended low half, e.g.
                ' &H300000005 gives 5.
                Return (x << 32) >> 32
            End Get
        End Property
        Public ReadOnly Property MOUSE_Y() As Long
            Get
                Return (x And &HFFFF0000) >> 32
            End Get
        End Property
    End Structure

    Structure RECT
        Dim left, top, right, bottom As Integer
    End Structure

    Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer
    Declare Function GetDesktopWindow Lib "user32.dll" () As IntPtr
    Declare Function GetWindowDC Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr
    <DllImport("user32.dll", EntryPoint:="GetWindowRect")>
    Public Shared Function GetWindowRect(ByVal hWnd As HandleRef, ByRef lpRect As RECT) As Boolean
    End Function
    ''' <summary>
    ''' A device context obtained from GetWindowDC must be released here, using the same window
    ''' handle.
    ''' </summary>
    Declare Function ReleaseDC Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As Integer
    <DllImport("user32.dll", EntryPoint:="InvalidateRect")>
    Public Shared Function InvalidateRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT, ByVal bErase As Boolean) As Boolean
    End Function
    Declare Function ShowCursor Lib "user32" (ByVal bShow As Integer) As Integer
    Declare Unicode Function keybd_event Lib "user32.dll" (ByVal bVk As Integer, ByVal bScan As Integer, ByVal dwFlags As eKeyEvents, ByVal dwExtraInfo As Integer) As Boolean
End Class
