Imports System.IO
Imports System.Windows
Imports Xunit

Public Class ApplicationTests

    ''' <summary>
    ''' Captures everything the application writes to standard output during one full run, sending
    ''' standard error to the given writer.
    ''' </summary>
    Private Shared Function Start(errors As TextWriter) As String
        Dim output As New StringWriter()
        Console.SetOut(output)
        Console.SetError(errors)
        Plugin.Main()
        Return output.ToString()
    End Function

    <Fact>
    Public Sub StartShowsTheSamplePage()
        Assert.Equal("<h1> SiteExemplo.example </h1> <p> <strong>Quase tudo para Visual Basic </strong> </p>" & vbLf, Start(New StringWriter()))
    End Sub

    <Fact>
    Public Sub UnhandledExceptionIsReportedToTheHostingPage()
        ' Queued before Start, so Run executes it after Startup; the quotes should reach the page
        ' as apostrophes and CR LF as LF.
        Deployment.Current.Dispatcher.BeginInvoke(Sub() Throw New Exception("a ""quoted"" fault" & vbCrLf & "next"))
        Dim errors As New StringWriter()
        Start(errors)
        Assert.StartsWith("Error: Unhandled Error in Silverlight Application a 'quoted' fault" & vbLf & "next", errors.ToString())
    End Sub

End Class
