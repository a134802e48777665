Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Browser
Imports System.Windows.Threading

Partial Public Class App
    Inherits Application

    Public Sub New()

        ' Chamada obrigat髍ia para InitializeComponent
        Me.InitializeComponent()

    End Sub

    Private Sub Application_Startup(ByVal o As Object, ByVal e As StartupEventArgs) Handles Me.Startup
        ' Insira o c祚igo a ser executado quando o aplicativo for iniciado (por exemplo, Application_Startup para associar a RootVisual)

        Me.RootVisual = New MainPage()
    End Sub

    Private Sub Application_Exit(ByVal o As Object, ByVal e As EventArgs) Handles Me.[Exit]
        ' Insira o c祚igo a ser executado quando o aplicativo for fechado (por exemplo, Application_Exit para salvar o estado do aplicativo)

    End Sub

    Private Sub Application_UnhandledException(ByVal sender As Object, ByVal e As ApplicationUnhandledExceptionEventArgs) Handles Me.UnhandledException
        ' Se o aplicativo estiver sendo executado fora do depurador, relate a exce玢o usando o mecanismo de relat祚io de exce瞠s do navegador.
        If (Not Debugger.IsAttached) Then

            ' Marking it handled keeps the application running.
            e.Handled = True
            ' The report is queued on the dispatcher and runs after this handler returns.
            Deployment.Current.Dispatcher.BeginInvoke(Sub() ReportErrorToDOM(e))
        End If
    End Sub

    Private Sub ReportErrorToDOM(ByVal e As ApplicationUnhandledExceptionEventArgs)
        ' Reporting failures are swallowed.
        Try
            Dim errorMsg As String = e.ExceptionObject.Message + e.ExceptionObject.StackTrace
            ' Double quotes and CRLF or LF breaks would end the script string literal below, so they are
            ' rewritten.
            errorMsg = errorMsg.Replace(""""c, "'"c).Replace(vbCrLf, "\n").Replace(vbLf, "\n")

            ' The thrown script Error hands the message to the browser's error reporting.
            System.Windows.Browser.HtmlPage.Window.Eval("throw new Error(""Unhandled Error in Silverlight Application " + errorMsg + """);")
        Catch
        End Try
    End Sub
End Class
