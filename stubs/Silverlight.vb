' Stand-in for Silverlight's plug-in and runtime: only what the application calls.
Namespace Global.System.Windows
    Public Module Plugin
        Public Sub Main()
            Call New Global.WebBrowseSilverLight.App().Run()
        End Sub
    End Module

    Public Class Application
        Public RootVisual As Object
        Public Event Startup As EventHandler(Of StartupEventArgs)
        Public Event [Exit] As EventHandler
        Public Event UnhandledException As EventHandler(Of ApplicationUnhandledExceptionEventArgs)

        Friend Sub Run()
            Guard(Sub() RaiseEvent Startup(Me, New StartupEventArgs()))
            Dim queue = Deployment.Current.Dispatcher.Queue
            ' Queued work runs after Startup, one item at a time until the queue is empty, on the
            ' calling thread; Silverlight's dispatcher runs it later on the UI thread.
            Do While queue.Count > 0
                Guard(queue.Dequeue())
            Loop
            RaiseEvent [Exit](Me, EventArgs.Empty)
        End Sub

        ' An exception goes to the handlers, then to the host unless handled.
        Private Sub Guard(work As Action)
            Try
                work()
            Catch ex As Exception
                Dim e As New ApplicationUnhandledExceptionEventArgs With {.ExceptionObject = ex}
                RaiseEvent UnhandledException(Me, e)
                If Not e.Handled Then Throw
            End Try
        End Sub
    End Class

    Public Class StartupEventArgs : End Class

    Public Class ApplicationUnhandledExceptionEventArgs
        Public ExceptionObject As Exception
        Public Handled As Boolean
    End Class

    Public Class Deployment
        Public Shared ReadOnly Current As New Deployment()
        Public ReadOnly Dispatcher As New Threading.Dispatcher()
    End Class
End Namespace

Namespace Global.System.Windows.Threading
    Public Class Dispatcher
        Friend ReadOnly Queue As New Queue(Of Action)

        Public Sub BeginInvoke(work As Action)
            Queue.Enqueue(work)
        End Sub
    End Class
End Namespace

Namespace Global.System.Windows.Controls
    Public Class UserControl : End Class
    Public Class Grid : End Class

    Public Class WebBrowser
        Public Sub NavigateToString(html As String)
            ' The markup goes to standard output, whereas Silverlight's WebBrowser displays it.
            Console.WriteLine(html)
        End Sub
    End Class
End Namespace

Namespace Global.System.Windows.Browser
    Public Class HtmlPage
        Public Shared ReadOnly Window As New HtmlWindow()
    End Class

    Public Class HtmlWindow
        Private ReadOnly engine As New Jint.Engine()

        ' A script error goes to standard error, as to a browser's console.
        Public Function Eval(code As String) As Object
            Try
                Return engine.Evaluate(code).ToObject()
            Catch ex As Jint.Runtime.JavaScriptException
                Console.Error.WriteLine(ex.Error.ToString())
                Throw New InvalidOperationException(ex.Message)
            End Try
        End Function
    End Class
End Namespace
