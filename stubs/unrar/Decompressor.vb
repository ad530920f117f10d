' Stand-in for unrar.dll and its RARNET wrapper, which can't be had here: just the members that
' RomFinder.vb calls, listing and extracting RAR archives for real through SharpCompress.
Imports System.IO
Imports SharpCompress.Archives
Imports SharpCompress.Archives.Rar
Imports SharpCompress.Common

Namespace RARNET
    Public Class Decompressor
        Public Class RAREntry
            Public FileName As String
            Public UnpSize As Long
        End Class

        Private ReadOnly m_archive As String
        Public ReadOnly RARFiles As New List(Of RAREntry)

        Public Sub New(archive As String)
            m_archive = archive
            Using rar As RarArchive = RarArchive.Open(archive)
                For Each entry As RarArchiveEntry In rar.Entries
                    RARFiles.Add(New RAREntry With {.FileName = entry.Key, .UnpSize = entry.Size})
                Next
            End Using
        End Sub

        Public Sub UnPack(fileName As String, folder As String)
            Extract(folder, fileName)
        End Sub

        Public Sub UnPackAll(folder As String)
            Extract(folder, Nothing)
        End Sub

        'Writes the entry named fileName, or every entry when it is Nothing, under folder with its folder part
        Private Sub Extract(folder As String, fileName As String)
            Directory.CreateDirectory(folder)
            Using rar As RarArchive = RarArchive.Open(m_archive)
                For Each entry As RarArchiveEntry In rar.Entries
                    If fileName Is Nothing OrElse entry.Key = fileName Then
                        entry.WriteToDirectory(folder, New ExtractionOptions With {.ExtractFullPath = True, .Overwrite = True})
                    End If
                Next
            End Using
        End Sub
    End Class
End Namespace
