Imports System.IO
Imports System.Net.Http
Imports Xunit

' Starts the site with start.sh and stops it when the tests are done.
Public Class Site
    Implements IDisposable
    ''' <summary>
    ''' Four levels up from the test output folder, taken as the repository root.
    ''' </summary>
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    Public ReadOnly Http As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/MRD/")}
    ''' <summary>
    ''' Field initializers run before the constructor body, so the script has started before polling
    ''' begins.
    ''' </summary>
    Private ReadOnly _start As Process = Process.Start(Path.Combine(Root, "start.sh"))

    Public Sub New()
        ' Tries once a second, up to 120 times; if none succeeds the constructor still returns
        ' normally.
        For i = 1 To 120
            Try
                GetPage("menu=")
                Return
            Catch
                Threading.Thread.Sleep(1000)
            End Try
        Next
    End Sub

    Public Function GetPage(ByVal query As String) As Byte()
        ' Throws on any non-success status, which the startup loop treats as not ready yet.
        Return Http.GetByteArrayAsync("MrdDosPrint.aspx?" & query).Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill(True) also ends the child processes started by the script.
        _start.Kill(True)
    End Sub
End Class

Public Class MrdDosPrintTests
    Implements IClassFixture(Of Site)
    Private ReadOnly _site As Site
    Private ReadOnly _data As String = Path.Combine(Site.Root, "src/App_Data")

    Public Sub New(ByVal site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ConsultWritesTheNumberedDosPrintFile()
        ' Raw ASCII with a form feed, so the page must pass the bytes through unchanged.
        Dim first = Text.Encoding.ASCII.GetBytes("CONSULT LIST" & vbCrLf & "1 OPD" & vbFormFeed & vbCrLf)
        Directory.CreateDirectory(Path.Combine(_data, "DosPrint"))
        File.WriteAllBytes(Path.Combine(_data, "DosPrint/9001.txt"), first)
        Assert.Equal(first, _site.GetPage("menu=CONSULT&DpcSlno=9001"))
        ' A menu other than CONSULT must yield an empty body for the same file number.
        Assert.Empty(_site.GetPage("menu=OTHER&DpcSlno=9001"))
    End Sub

    <Fact>
    Public Sub MissingFileIsLoggedAndWritesNothing()
        Dim log = Path.Combine(_data, "ErrorLog.txt")
        ' Log length before the request, so only text added by this request is searched.
        Dim before = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        ' GetAsync, unlike GetPage, does not throw on the expected 500 status.
        Dim page = _site.Http.GetAsync("MrdDosPrint.aspx?menu=CONSULT&DpcSlno=9999").Result
        Assert.Equal(Net.HttpStatusCode.InternalServerError, page.StatusCode)
        Assert.Empty(page.Content.ReadAsByteArrayAsync().Result)
        Assert.Contains("/MRD/MrdDosPrint.aspx?menu=CONSULT&DpcSlno=9999", File.ReadAllText(log).Substring(before))
    End Sub
End Class
