' Packs the given files into a ZIP whose folders mirror each file's path below rootPath, saving it
' in the temp folder and then copying it over destination.
#Region "Imports"

Imports System.IO
Imports Ionic.Zip

#End Region

#Region "Compression Utilities — Updater"

Public Module CompressionUtils

#Region "Public Methods"

    ''' <summary>
    ''' Returns True only if the archive is saved and copied; any exception is written to debug
    ''' output and gives False.
    ''' </summary>
    Public Function GenerateArchive_ZIP(ByVal files As String(),
                                        ByVal destination As String,
                                        ByVal rootPath As String) As Boolean
        Dim result As Boolean = False

        ' GetTempFileName creates an empty file, so it is deleted at the end along with the zip.
        Dim tempBaseFile As String = Path.GetTempFileName
        Dim tempCreationDestination As String = tempBaseFile + ".zip"

        Try
            Using archive As New ZipFile
                archive.CompressionLevel = Ionic.Zlib.CompressionLevel.BestSpeed

                For Each currentFile As String In files
                    Dim relativePath As String = currentFile.Replace(rootPath, "")
                    ' Root "C:\app" and file "C:\app\bin\a.dll" give relative "\bin\a.dll" and
                    ' folder "\bin\".
                    Dim folderPath As String = relativePath.Substring(0, relativePath.Length - Path.GetFileName(currentFile).Length)
                    archive.AddFile(currentFile, folderPath)
                Next

                archive.Save(tempCreationDestination)
            End Using

            File.Copy(tempCreationDestination, destination, True)

            result = True
        Catch ex As Exception
            Debug.WriteLine("Updater.GenerateArchive_ZIP() EXCEPTION: " & ex.Message)
        End Try

        ' Cleanup runs whether or not the archive was built.
        If File.Exists(tempCreationDestination) Then File.Delete(tempCreationDestination)
        If File.Exists(tempBaseFile) Then File.Delete(tempBaseFile)

        Return result
    End Function

#End Region

End Module

#End Region
