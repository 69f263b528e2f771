''' <summary>
''' Represendst a single command to be queued entry.
''' </summary>
Public Class CByteEnqueueableCommand
    Implements IEnqueueableCommand

    ''' <summary>
    ''' The command to queue.
    ''' </summary>
    Private _Command As Byte() = Nothing
    Public Property Command() As Byte()
        Get
            Return _Command
        End Get
        Set(ByVal value As Byte())
            _Command = value
        End Set
    End Property

    ''' <summary>
    ''' True if you need to wait an answer from the scale.
    ''' </summary>
    Private _WaitAnswer As Boolean = False
    Public Property WaitAnswer() As Boolean Implements IEnqueueableCommand.WaitAnswer
        Get
            Return _WaitAnswer
        End Get
        Set(ByVal value As Boolean)
            _WaitAnswer = value
        End Set
    End Property

    ''' <summary>
    ''' The maximum time to wait an answer. If exceeded, command is deleted. 
    ''' TO USE ONLY IF WAITANSWER IS SET TO TRUE
    ''' </summary>
    Private _TimeOutTime As Integer = 500
    Public Property TimeOutTime() As Integer Implements IEnqueueableCommand.TimeOutTime
        Get
            Return _TimeOutTime
        End Get
        Set(ByVal value As Integer)
            _TimeOutTime = value
        End Set
    End Property

    ''' <summary>
    ''' Time to wait AFTER dequeuing the command.
    ''' </summary>
    Private _WaitAfterCommand As Integer = 0
    Public Property WaitAfterCommand() As Integer Implements IEnqueueableCommand.WaitAfterCommand
        Get
            Return _WaitAfterCommand
        End Get
        Set(ByVal value As Integer)
            _WaitAfterCommand = value
        End Set
    End Property

    ''' <summary>
    ''' Initializes the class.
    ''' </summary>
    Public Sub New(ByVal Command As Byte(), ByVal WaitAnswer As Boolean, ByVal TimeOutTime As Integer)
        ' This overload leaves WaitAfterCommand at its default of 0.
        _Command = Command
        _WaitAnswer = WaitAnswer
        _TimeOutTime = TimeOutTime
    End Sub

    Public Sub New(ByVal Command As Byte(), ByVal WaitAnswer As Boolean, ByVal TimeOutTime As Integer, ByVal WaitAfterCommand As Integer)
        _Command = Command
        _WaitAnswer = WaitAnswer
        _TimeOutTime = TimeOutTime
        _WaitAfterCommand = WaitAfterCommand
    End Sub

    ''' <summary>
    ''' Encoder is ignored here, and the stored array itself is returned. Changing its bytes changes
    ''' the queued command.
    ''' </summary>
    Public Function GetCommand(ByVal Encoder As System.Text.Encoding) As Byte() Implements IEnqueueableCommand.GetCommand
        Return _Command
    End Function

    Public Function GetCommandString(ByVal Encoder As System.Text.Encoding) As String Implements IEnqueueableCommand.GetCommandString
        ' Decodes with the caller's encoding, so the same bytes can give different text. A Nothing
        ' command makes GetString throw.
        Return Encoder.GetString(_Command)
    End Function

End Class
