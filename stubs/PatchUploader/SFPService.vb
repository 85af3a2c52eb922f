' Stand-in of the patch server's client: serves the store folder its Url names (a file: URL or a path,
' relative to the program's folder); an http or https address fails as an unreachable server does.
' Store: news.txt (kind|text a line), update/ (the update's files), patches/*.sfp, errors.log.
Imports System.IO
Namespace PatchUploader
    Public Class SFPService
        Public Property Url As String

        Private Function Store(ByVal name As String) As String
            If Url.StartsWith("http:", StringComparison.OrdinalIgnoreCase) Or Url.StartsWith("https:", StringComparison.OrdinalIgnoreCase) Then
                Throw New Net.WebException("Unable to connect to the remote server", Net.WebExceptionStatus.ConnectFailure)
            End If
            Dim folder As String = If(Url.StartsWith("file:", StringComparison.OrdinalIgnoreCase), New Uri(Url).LocalPath, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Url))
            Return Path.Combine(folder, name)
        End Function

        Private Function Files(ByVal folder As String, ByVal pattern As String) As String()
            Dim d As String = Store(folder)
            If Not Directory.Exists(d) Then Return New String() {}
            Dim f As String() = Directory.GetFiles(d, pattern)
            Array.Sort(f, StringComparer.Ordinal)
            Return f
        End Function

        ''' <summary>The news items, each {kind, text}.</summary>
        Public Function GetNews(ByVal version As String, ByVal user As String, ByVal product As String) As Object()()
            Dim f As String = Store("news.txt")
            If Not File.Exists(f) Then Return New Object()() {}
            Return File.ReadAllLines(f).Where(Function(l) l <> "").Select(Function(l) CType(l.Split(New Char() {"|"c}, 2), Object())).ToArray
        End Function

        ''' <summary>The update's files, each "name|size in hex".</summary>
        Public Function GetFiles() As String()
            Return Files("update", "*").Select(Function(f) Path.GetFileName(f) & "|" & New FileInfo(f).Length.ToString("X")).ToArray
        End Function

        ''' <summary>The chunk-th 0x1000 bytes of an update file, shorter at its end.</summary>
        Public Function GetFile(ByVal name As String, ByVal chunk As Integer) As Byte()
            Using s As New FileStream(Path.Combine(Store("update"), name), FileMode.Open, FileAccess.Read)
                Dim b(CInt(Math.Max(0, Math.Min(&H1000, s.Length - chunk * &H1000L))) - 1) As Byte
                s.Position = Math.Min(s.Length, chunk * &H1000L)
                s.Read(b, 0, b.Length)
                Return b
            End Using
        End Function

        Public Sub ReportError(ByVal bytes As Byte())
            Using s As New FileStream(Store("errors.log"), FileMode.Append)
                s.Write(bytes, 0, bytes.Length)
            End Using
        End Sub

        ''' <summary>An entry for each patch, in file-name order.</summary>
        Public Function RetreiveList() As Entry()
            Return Files("patches", "*.sfp").Select(Function(f) NewSzsFilePatch.Read(f)).Select(Function(p) New Entry With {.Name = p.Name, .Author = p.Author, .Changes = p.Changes.Length, .Desc = p.Desc}).ToArray
        End Function

        Public Function RetreiveN(ByVal index As Integer) As NewSzsFilePatch
            Return NewSzsFilePatch.Read(Files("patches", "*.sfp")(index))
        End Function

        Public Sub Delete(ByVal index As Integer)
            File.Delete(Files("patches", "*.sfp")(index))
        End Sub
    End Class
End Namespace
