' Tracks keyboard state from raw window messages that a form's WndProc passes to
' KeyPreview_wndProc, and republishes them as KeyDown and KeyUp events. Only the two message codes
' below change state; other messages pass through untouched.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Public Module Keyboard

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    ''' <summary>
    ''' Reflects only the latest message: any key up clears it, even while another key is still
    ''' held.
    ''' </summary>
    Private _keyDown As Boolean = False
    Private _ctrl As Boolean = False

    ReadOnly Property isKeyDown() As Boolean
        Get
            Return Keyboard._keyDown
        End Get
    End Property
    ReadOnly Property isPressed_CTRL() As Boolean
        Get
            Return Keyboard._ctrl
        End Get
    End Property
    Public Sub KeyPreview_wndProc(ByRef msg As Message)
        Select Case msg.Msg
            Case WM_KEYDOWN
                ' WParam carries the key code of the message.
                Dim keyData As Keys = CType(msg.WParam, Keys)
                Select Case keyData
                    Case System.Windows.Forms.Keys.ControlKey, System.Windows.Forms.Keys.RControlKey, System.Windows.Forms.Keys.LControlKey, System.Windows.Forms.Keys.Control
                        _ctrl = True
                End Select
                ' State is updated before the event is raised, so handlers that read isKeyDown or
                ' isPressed_CTRL see the new value.
                _keyDown = True
                RaiseEvent KeyDown(keyData)

            Case WM_KEYUP
                Dim keyData As Keys = CType(msg.WParam, Keys)
                Select Case keyData
                    Case System.Windows.Forms.Keys.ControlKey, System.Windows.Forms.Keys.RControlKey, System.Windows.Forms.Keys.LControlKey, System.Windows.Forms.Keys.Control
                        _ctrl = False
                End Select
                _keyDown = False
                RaiseEvent KeyUp(keyData)
        End Select


    End Sub
    Public Event KeyDown(key As Keys)
    Public Event KeyUp(key As Keys)

End Module
