''' <summary>
''' Shared base for the concrete printers: it holds the Elements to print and supplies default
''' Print, error and debug-message hooks that subclasses override or call. A caller sets Elements
''' and then calls Print through IBasePrinter, which forwards to the overridable Print so the
''' subclass override runs. The Dispose pattern here only records that it ran and frees nothing.
''' </summary>
Friend MustInherit Class BasePrinter
    Implements IBasePrinter

    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Generic Printing"
    Protected _elements As PrinterInterface.Elements = Nothing
    Public Property Elements() As PrinterInterface.Elements
        Get
            Return Me._elements
        End Get
        Set(ByVal value As PrinterInterface.Elements)
            Me._elements = value
        End Set
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' The default does nothing; each of the transports overrides it and reads _elements, which
    ''' must be set before the call.
    ''' </summary>
    Protected Friend Overridable Sub Print()
    End Sub
    Private Sub IBasePrinter_Print() Implements IBasePrinter.Print
        Me.Print()
    End Sub

    ''' <summary>
    ''' Output goes through Debug, which produces text only in builds with DEBUG defined, so in
    ''' other builds caught errors leave no trace here.
    ''' </summary>
    Protected Friend Overridable Sub ExceptionCatched(ByVal Exception As Exception)
        System.Diagnostics.Debug.WriteLine("".PadRight(80, "!"c))
        System.Diagnostics.Debug.Write(Exception.Message & vbNewLine & Exception.StackTrace)
        System.Diagnostics.Debug.WriteLine("".PadRight(80, "!"c))
    End Sub

    Protected Friend Overridable Sub WriteDebugMessage(ByVal Message As String)
        System.Diagnostics.Debug.WriteLine("".PadRight(80, "*"c))
        System.Diagnostics.Debug.WriteLine(Message)
        System.Diagnostics.Debug.WriteLine("".PadRight(80, "*"c))
    End Sub
#End Region

End Class
