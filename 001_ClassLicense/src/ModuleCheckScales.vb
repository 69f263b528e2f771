Imports System.IO
Imports System.Xml

''' <summary>
''' The scales configured in this instance (Configuration/ComConfig/Scales/*.xml under AppPath),
''' and those that another running instance uses too.
''' </summary>
Public Module ModuleCheckScales

    Public Function GetConfiguredScales() As List(Of Common.stFoundScale)
        Dim result As New List(Of Common.stFoundScale)
        Dim folder As String = Path.Combine(Common.AppPath, "Configuration", "ComConfig", "Scales")
        If Not Directory.Exists(folder) Then Return result
        For Each file As String In Directory.GetFiles(folder, "*.xml")
            If Path.GetFileName(file) = "Configuration.xml" Then Continue For
            Try
                Dim doc As New XmlDocument
                doc.Load(file)
                Dim root As XmlElement = doc.DocumentElement
                Dim value As Func(Of String, String) = Function(name) If(root(name) Is Nothing, String.Empty, root(name).InnerText)
                Dim connection As String = If(value("CommunicationMode") = "UseCOM", value("COM_Port"), value("Socket_IPAddress") & ":" & value("Socket_TCPPort"))
                result.Add(New Common.stFoundScale With {.Description = value("Description"), .Connection = connection})
            Catch ex As Exception
            End Try
        Next
        Return result
    End Function

    ''' <summary> One scale a line: description TAB connection. </summary>
    Public Function ScaleListToString(ByVal scales As List(Of Common.stFoundScale)) As String
        Return String.Join(vbLf, scales.Select(Function(s) s.Description & vbTab & s.Connection))
    End Function

    Public Function ScaleListFromString(ByVal text As String) As List(Of Common.stFoundScale)
        Dim result As New List(Of Common.stFoundScale)
        For Each line As String In text.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = line.Split(ControlChars.Tab)
            If parts.Length = 2 Then result.Add(New Common.stFoundScale With {.Description = parts(0), .Connection = parts(1)})
        Next
        Return result
    End Function

    ''' <summary> The scales of this instance whose link another running instance uses. </summary>
    Public Function CheckMultipleInstancesScales() As List(Of Common.stFoundScale)
        Dim others As List(Of String) = ModuleLicense.OtherInstancesScales.Select(Function(s) s.Connection).ToList()
        Return GetConfiguredScales().Where(Function(s) others.Contains(s.Connection)).ToList()
    End Function

End Module
