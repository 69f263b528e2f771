Imports System.IO

''' <summary> What the program tells the licence check (its name, logo, folder, contacts), and what the check reads back. </summary>
Public Module Common

    ''' <summary> A scale configured in an instance of the program: its name and the link it uses. </summary>
    Public Structure stFoundScale
        Public Description As String
        Public Connection As String
    End Structure

    Public Property Logo As Image = Nothing
    Public Property AppPath As String = String.Empty
    Public Property NoWaitCheckLicenseTimeout As Boolean = False
    ''' <summary> True: the demo time ending does not stop the program. </summary>
    Public Property NoSoftwareTimeout As Boolean = False
    Public Property ApplicationTitle As String = String.Empty
    Public Property EMailAddress As String = String.Empty
    Public Property PhoneNumber As String = String.Empty
    ''' <summary> A start without a valid licence offers the demo (until a caller turns this off). </summary>
    Public Property AskDemo As Boolean = True
    ''' <summary> How many days before the licence expires the warning is shown. </summary>
    Public Property ExpireWarningDays As Integer = 30

    ''' <summary> The title the program set, or the product name. </summary>
    Public Function GetProductTitle() As String
        If Not String.IsNullOrEmpty(ApplicationTitle) Then Return ApplicationTitle
        Return ModuleLicense.Application_ProductName
    End Function

    ''' <summary> The file's text, or an empty text when there is no such file. </summary>
    Public Function ReadFile(ByVal path As String) As String
        If Not File.Exists(path) Then Return String.Empty
        Return File.ReadAllText(path)
    End Function

End Module
