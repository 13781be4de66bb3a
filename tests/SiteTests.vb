Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' Starts the site with ./start and stops it, with all that it started, when the tests end.
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Kept so Dispose can kill the bash process along with every process it started.
    ''' </summary>
    Private ReadOnly start As Process
    Public ReadOnly Client As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    Public Sub New()
        Dim root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
        start = Process.Start(New ProcessStartInfo("bash", "start") With {.WorkingDirectory = root})
        Dim deadline As Date = Date.Now.AddMinutes(2)
        ' Polls once a second for up to two minutes; while the site is not yet listening, .Result
        ' throws an AggregateException, which is treated as not ready.
        Do Until Date.Now > deadline
            Try
                If Client.GetAsync("Default.aspx").Result.IsSuccessStatusCode Then Return
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(1000)
        Loop
        ' A constructor that throws never yields a fixture object, so nothing else could dispose
        ' it.
        Dispose()
        Throw New TimeoutException("Default.aspx did not answer")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        start.Kill(True)
    End Sub
End Class

Public Class SiteTests
    Implements IClassFixture(Of Site)

    Private ReadOnly client As HttpClient

    Public Sub New(ByVal site As Site)
        client = site.Client
    End Sub

    ' The page shows exactly one row: John Smith | 0 | an amount below 100.
    Private Shared Sub AssertOneRow(ByVal html As String)
        Dim rows As MatchCollection = Regex.Matches(html, "<tr>(.*?)</tr>")
        Assert.Single(rows)
        ' The anchored pattern needs exactly three cells in field order, e.g. <tr><td>John
        ' Smith</td><td>0</td><td>42.5</td></tr>.
        Dim cells As Match = Regex.Match(rows(0).Value, "^<tr><td>John Smith</td><td>0</td><td>([0-9.]+)</td></tr>$")
        Assert.True(cells.Success, rows(0).Value)
        ' InvariantCulture makes "42.5" parse with a dot whatever the machine's locale.
        Assert.InRange(Double.Parse(cells.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 0, 99.999999)
    End Sub

    <Fact>
    Public Sub OpeningThePageShowsTheReport()
        AssertOneRow(client.GetStringAsync("Default.aspx").Result)
    End Sub

    <Fact>
    Public Sub Button1ShowsTheReportAgain()
        Dim html As String = client.GetStringAsync("Default.aspx").Result
        Dim form As New Dictionary(Of String, String) From {{"Button1", "Refresh"}}
        ' The page HTML-encodes these hidden field values inside attributes, so they are decoded
        ' before being posted back.
        For Each field As Match In Regex.Matches(html, "name=""(__VIEWSTATE|__EVENTVALIDATION)"" id=""\w+"" value=""([^""]*)""")
            form(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' Three entries means Button1 plus both hidden fields were found.
        Assert.Equal(3, form.Count)
        Dim answer As HttpResponseMessage = client.PostAsync("Default.aspx", New FormUrlEncodedContent(form)).Result
        AssertOneRow(answer.Content.ReadAsStringAsync().Result)
    End Sub
End Class
