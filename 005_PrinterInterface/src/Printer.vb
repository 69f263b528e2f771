' Public entry point that hides which transport is used. Each constructor builds one
' NetworkPrinter, SerialPrinter or SpoolerPrinter and records the matching PrintMode. Print then
' hands the given elements to that one printer. A constructor that throws leaves the mode
' UNDEFINED, so the failure only shows up later, when Print reports that no printer is defined.
' Disposing frees nothing.
Imports System.Drawing.Printing
Imports System.IO.Ports

Public Class Printer
    Implements IPrinter
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls
    ' IDisposable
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
#End Region

#Region "Private Variables"
    Protected Enum PrintMode
        UNDEFINED
        NETWORK
        SERIAL
        SPOOLER
    End Enum
    Private _serialPrinter As SerialPrinter = Nothing
    Private _networkPrinter As NetworkPrinter = Nothing
    Private _spoolerPrinter As SpoolerPrinter = Nothing
    ''' <summary>
    ''' Chooses the branch in Print; it stays UNDEFINED unless a constructor finished building its
    ''' printer.
    ''' </summary>
    Private _mode As Printer.PrintMode = Printer.PrintMode.UNDEFINED
    Private _message As String = String.Empty
    Private _elements As Elements = Nothing
#End Region

#Region "Constructors"

#Region "Network"
    Public Sub New(ByVal Address As String, ByVal Port As Integer)
        Try
            Me._networkPrinter = New NetworkPrinter(Address, Port)
            Me._mode = Printer.PrintMode.NETWORK
        Catch ex As Exception
            Me._networkPrinter = Nothing
            Me._mode = Printer.PrintMode.UNDEFINED
        End Try
    End Sub
#End Region
#Region "Serial"
    Public Sub New(ByVal SerialPort As SerialPort)
        Try
            Me._serialPrinter = New SerialPrinter(SerialPort)
            Me._mode = Printer.PrintMode.SERIAL
        Catch ex As Exception
            Me._serialPrinter = Nothing
            Me._mode = Printer.PrintMode.UNDEFINED
        End Try
    End Sub
#End Region
#Region "Spooler"
    ''' <summary>
    ''' With UseDefaultPrinter True the name is neither checked nor used, and SpoolerPrinter prints
    ''' to the system default printer.
    ''' </summary>
    Public Sub New(ByVal PrinterName As String, ByVal UseDefaultPrinter As Boolean)
        Try
            Me._spoolerPrinter = New SpoolerPrinter(PrinterName, UseDefaultPrinter)
            Me._mode = Printer.PrintMode.SPOOLER
        Catch ex As Exception
            Me._spoolerPrinter = Nothing
            Me._mode = Printer.PrintMode.UNDEFINED
        End Try
    End Sub
#End Region

#End Region

#Region "Functions"
    ''' <summary>
    ''' Errors come back through the ByRef Exception, which is left as passed when nothing fails, so
    ''' pass Nothing and test it afterwards. The transports catch and only log their own failures
    ''' inside Print, so only errors raised here, such as a missing printer, reach the caller.
    ''' </summary>
    Protected Overridable Sub Print(ByVal Elements As IElements, ByRef Exception As Exception)
        Try
            Select Case Me._mode
                Case PrintMode.NETWORK
                    If Me._networkPrinter Is Nothing Then Throw New Exception("Network printer is not defined")
                    ' Elements is assigned just before each Print, so a reused Printer sends
                    ' whatever set it is given on that call.
                    Me._networkPrinter.Elements = Elements
                    Me._networkPrinter.Print()
                Case PrintMode.SERIAL
                    If Me._serialPrinter Is Nothing Then Throw New Exception("Serial printer is not defined")
                    Me._serialPrinter.Elements = Elements
                    Me._serialPrinter.Print()
                Case PrintMode.SPOOLER
                    If Me._spoolerPrinter Is Nothing Then Throw New Exception("Spooler printer is not defined")
                    Me._spoolerPrinter.Elements = Elements
                    Me._spoolerPrinter.Print()
                Case Else
                    Throw New Exception("No printer is defined")
            End Select
        Catch ex As Exception
            Exception = ex
        End Try
    End Sub
    ''' <summary>
    ''' The interface call forwards to the overridable Print, so a subclass of Printer can change
    ''' the dispatch.
    ''' </summary>
    Private Sub IPrinter_Print(ByVal Elements As IElements, ByRef Exception As Exception) Implements IPrinter.Print
        Me.Print(Elements, Exception)
    End Sub
#End Region
End Class
