' Declares the delegate and the private Byte-backed enumerations the editor form uses to classify
' an action, an object kind, a move direction and a resize mode.
Partial Class FormEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handlers receive only the FormEditor instance, not the usual sender and EventArgs pair.
    ''' </summary>
    Public Delegate Sub AdvancedButtonClickEventHandler(sender As FormEditor)

    ''' <summary>
    ''' None is 0, so an unassigned field of this type reads as None.
    ''' </summary>
    Private Enum eActionType As Byte
        None = 0
        Creation = 1
        Move = 2
        Resize = 3
        ShowLayer = 4
    End Enum

    Private Enum eMoveDirection As Byte
        None = 0
        Up = 1
        Down = 2
        Left = 3
        Right = 4
    End Enum

    ''' <summary>
    ''' Cursor is 0, so it is the default value of an unassigned field of this type.
    ''' </summary>
    Private Enum eObjectType As Byte
        Cursor = 0
        Line = 1
        Rectangle = 2
        Text = 3
        Ellipse = 4
        Image = 5
        Barcode_128 = 6
        Barcode = 7
        QrCode = 8
        Barcode_Advanced_EAN13 = 9
        Table = 10
    End Enum

    Private Enum eResizeMode As Byte
        None = 0
        Up = 1
        Down = 2
        Left = 3
        Right = 4
        Up_Left = 5
        Up_Right = 6
        Down_Left = 7
        Down_Right = 8
        Line_Point_1 = 9
        Line_Point_2 = 10
    End Enum
End Class
