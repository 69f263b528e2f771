' Installs the TrueType fonts in the application's Configuration\Fonts folder into Windows. A font
' is copied only when its file name is not yet in the Windows fonts folder. The copy goes through
' a temporary VBScript that drives the shell, run and awaited one font at a time.
Option Explicit On
Option Strict On

Public Module FontManager

    ReadOnly Property FolderFonts() As String
        Get
            Return IO.Path.Combine(Personalization.ApplicationFolder, "Configuration\Fonts\")
        End Get
    End Property
    ReadOnly Property FolderAI() As String
        Get
            Return IO.Path.Combine(Personalization.ApplicationFolder, "Configuration\Basic\AI\")
        End Get
    End Property


    ReadOnly Property FileInfoAI() As String
        Get
            Return IO.Path.Combine(FolderAI, "info.csv")
        End Get
    End Property


    Public Sub InstallFont(filepath As String)
        Dim filename As String = IO.Path.GetFileName(filepath)
        ' Presence is judged by file name alone in that folder.
        Dim option_exists_font As Boolean = IO.File.Exists("C:\Windows\Fonts\" & filename)
        If option_exists_font = False Then

            ' Double quotes in the path are doubled to form a valid VBScript string literal.
            Dim vbsScript As String = ("Set objShell = CreateObject(""Shell.Application"")" & Microsoft.VisualBasic.vbCrLf & _
                                       "Set objFolder = objShell.Namespace(&H14&)" & Microsoft.VisualBasic.vbCrLf & _
                                       "objFolder.CopyHere """ & filepath.Replace("""", """""") & """")
            Dim tempVBS As String = (FolderFonts & "\tmp.vbs")
            IO.File.WriteAllText(tempVBS, vbsScript)
            ' Start opens the .vbs through its file association. Waiting for exit keeps the script
            ' in place until the copy finishes; only then is it deleted.
            Using myproc As System.Diagnostics.Process = System.Diagnostics.Process.Start(tempVBS)
                myproc.WaitForExit()
            End Using
            If IO.File.Exists(tempVBS) Then IO.File.Delete(tempVBS)

        Else

        End If

    End Sub

    Public Sub InstallFonts()
        ' Only .ttf files directly in FolderFonts are installed; subfolders are not searched.
        For Each Fnt As String In IO.Directory.GetFiles(FontManager.FolderFonts, "*.ttf")
            FontManager.InstallFont(Fnt)
        Next
    End Sub

End Module
