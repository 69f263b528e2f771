Imports System.Runtime.InteropServices

''' <summary> The user32 input call that UCScroll's buttons send mouse-wheel steps with. </summary>
Friend Class NativeMethods

    Public Enum MOUSEEVENTF As Integer
        WHEEL = &H800
    End Enum

    Public Enum InputType As Integer
        Mouse = 0
    End Enum

    <StructLayout(LayoutKind.Sequential)>
    Public Structure MOUSEINPUT
        Public dx As Integer
        Public dy As Integer
        Public mouseData As Integer
        Public dwFlags As MOUSEEVENTF
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure INPUT
        Public dwType As InputType
        Public mi As MOUSEINPUT
    End Structure

    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function SendInput(nInputs As Integer, ByRef pInputs As INPUT, cbSize As Integer) As Integer
    End Function

End Class
