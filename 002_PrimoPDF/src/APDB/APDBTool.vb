Imports System.IO
Imports System.IO.Compression

Namespace Global.APDB

    ''' <summary>
    ''' The content database: a zip archive of the pages the main window's browser panel shows.
    ''' </summary>
    Public Class APDBTool
        Private dbPath As String = ""

        Public Function FetchDB(ByVal path As String) As Boolean
            dbPath = path
            Return File.Exists(path)
        End Function

        ''' <summary>Unpacks every page (Unicode names) into destPath; False when the database is missing or broken.</summary>
        Public Function RetrieveContentUni(ByVal destPath As String) As Boolean
            Try
                If Not File.Exists(dbPath) Then Return False
                Using zip = ZipFile.Open(dbPath, ZipArchiveMode.Read, Text.Encoding.UTF8)
                    For Each entry In zip.Entries
                        Dim target = Path.Combine(destPath, entry.FullName)
                        Directory.CreateDirectory(Path.GetDirectoryName(target))
                        If entry.Name <> "" Then entry.ExtractToFile(target, True)
                    Next
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
