' Shares one UDP listening socket per local port among many ClassUDPCommunication clients.
' ConnectUDPClient finds or creates the receiver whose local port equals the client's remote port,
' and DisconnectUDPClient closes a receiver once its last client leaves. Each receiver runs a
' background thread that polls the socket every 5 ms and passes each datagram to the clients whose
' RemoteIP matches the sender. Connect and Close synchronise with that thread through an
' AutoResetEvent, and exceptions raised on the thread are stored in fields and rethrown on the
' caller.
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets

Module ModuleUDPRxManager
    Dim Receivers As New System.Collections.Generic.List(Of ClassUDPReceiver)
    Public Sub ConnectUDPClient(ByRef client As ClassUDPCommunication)
        Dim receiver As ClassUDPReceiver = Nothing
        For Each r As ClassUDPReceiver In Receivers
            ' The client's remote port is the local port bound here, so all clients with the same
            ' remote port share one receiver.
            If r.LocalPort = client.RemotePort Then
                ' An already registered client returns unchanged, so a repeated connect never adds
                ' it twice.
                If r.Clients.Contains(client) Then Exit Sub
                receiver = r
                Exit For
            End If
        Next
        If receiver Is Nothing Then
            ' If binding fails, Connect throws before Receivers.Add, so a failed receiver is not
            ' kept.
            receiver = New ClassUDPReceiver(client.RemotePort)
            receiver.Connect()
            Receivers.Add(receiver)
        End If
        receiver.Clients.Add(client)
    End Sub

    Public Sub DisconnectUDPClient(ByRef client As ClassUDPCommunication)
        ' Emptied receivers are collected first and removed after the loop, since removing from
        ' Receivers while enumerating it would throw.
        Dim removelist As New System.Collections.Generic.List(Of ClassUDPReceiver)
        For Each r As ClassUDPReceiver In Receivers
            If r.Clients.Contains(client) Then
                r.Clients.Remove(client)
                If r.Clients.Count = 0 Then
                    removelist.Add(r)
                End If
            End If
        Next
        For Each r As ClassUDPReceiver In removelist
            r.Close()
            Receivers.Remove(r)
        Next
    End Sub
End Module

Public Class ClassUDPReceiver
    Dim _Listener As UdpClient = Nothing
    Dim _ConnectionEx As Exception = Nothing
    Dim _DisconnectionEx As Exception = Nothing
    ''' <summary>
    ''' The listener thread sets this once its bind attempt ends, and again when it leaves the loop
    ''' after a stop.
    ''' </summary>
    Dim _AsyncFlag As New AutoResetEvent(False)
    Dim _StopReceiveFlag As Boolean = False
    Dim _SyncObj As New Object
    ''' <summary>
    ''' Captured at construction, so the loop ends once the creating thread has ended.
    ''' </summary>
    Dim _MainThread As Thread = Thread.CurrentThread
    Dim _ReceiveEp As New System.Net.IPEndPoint(IPAddress.Any, 0)

    Public ReadOnly Property LocalPort As Integer = 0
    Property Clients As New System.Collections.Generic.List(Of ClassUDPCommunication)

    Sub New(ByVal _LocalPort As Integer)
        Me.LocalPort = _LocalPort
    End Sub

    Sub Connect()
        _ConnectionEx = Nothing
        Dim _THREAD As New Thread(AddressOf CicleListener)
        _THREAD.Start()
        ' Blocks until the thread has tried to bind, so _ConnectionEx is set before it is checked.
        _AsyncFlag.WaitOne()
        If _ConnectionEx IsNot Nothing Then Throw _ConnectionEx
    End Sub

    Sub Close()
        _DisconnectionEx = Nothing
        _StopReceiveFlag = True
        ' Waits at most 200 ms; without an acknowledgement, Close returns with no error.
        _AsyncFlag.WaitOne(200)
        If _DisconnectionEx IsNot Nothing Then Throw _DisconnectionEx
    End Sub

    Private Sub CicleListener()
        Try
            Try
                _Listener = New UdpClient(Me.LocalPort)
            Catch ex As Exception
                _ConnectionEx = ex
            End Try

            _AsyncFlag.Set()
            While True
                ' Polling instead of a blocking Receive lets the stop flag and thread check be
                ' seen within about 5 ms.
                Thread.Sleep(5)
                If _MainThread.IsAlive = False Then Exit While
                If _StopReceiveFlag Then Exit While
                If _Listener.Client.Available > 0 Then
                    Dim d() As Byte = _Listener.Receive(_ReceiveEp)

                    ' Iterates over a copy, so changes to Clients during delivery do not break the
                    ' loop.
                    For Each c As ClassUDPCommunication In Clients.ToArray()
                        ' Only clients whose RemoteIP text equals the sender address receive the
                        ' datagram; data from any other host is dropped.
                        If c.RemoteIP = _ReceiveEp.Address.ToString Then
                            SyncLock _SyncObj
                                c.ReceivedData(d)
                            End SyncLock
                        End If
                    Next
                End If
            End While

            _Listener.Close()
            _Listener = Nothing

            ' The event is signalled only for a requested stop, which Close is waiting for.
            If _StopReceiveFlag Then
                SyncLock _SyncObj
                    _StopReceiveFlag = False
                End SyncLock
                _AsyncFlag.Set()
            End If

        Catch ex As Exception
            If _Listener IsNot Nothing Then
                _Listener.Close()
                _Listener = Nothing
            End If
            ' During a requested stop the error is handed to Close, which rethrows it.
            If _StopReceiveFlag Then
                _DisconnectionEx = ex
            Else
                ' Without a stop the clients are closed, which tells them and detaches this
                ' receiver, so a new Connect listens again.
                For Each c As ClassUDPCommunication In Clients.ToArray()
                    c.Close(ex.Message)
                Next
            End If
        End Try
    End Sub

End Class
