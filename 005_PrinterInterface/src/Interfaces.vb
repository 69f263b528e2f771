''' <summary> The elements of a Windows label, as a printer takes them. </summary>
Public Interface IElements
    Sub AddElement(ByVal Element As String)
    Sub AddElement(ByVal Element As LineElement)
    Sub AddElement(ByVal Element As TextElement)
    Sub AddElement(ByVal Element As BoxElement)
    Sub AddElement(ByVal Element As ImageElement)
    Sub AddElement(ByVal Element As QRCodeElement)
End Interface

''' <summary> A printer of Windows labels (network, serial or spooler). </summary>
Public Interface IPrinter
    Inherits IDisposable
    Sub Print(ByVal Elements As IElements, ByRef Exception As Exception)
End Interface

Friend Interface IBasePrinter
    Inherits IDisposable
    Sub Print()
End Interface

''' <summary> A Windows label: its size, its elements, and its file forms. </summary>
Public Interface IDocument
    Property Width As Integer
    Property Height As Integer
    Property Elements As Elements
    Function SaveXMLLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean
    Function SaveTXTLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean
    Function GetXMLValue() As String
    Function LoadXMLLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean
    Function LoadTXTLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean
End Interface

Partial Public Module Common

    ''' <summary> Rotation of a serial label's elements; No is none. </summary>
    Public Enum enOrientation
        No = 0
    End Enum

End Module
