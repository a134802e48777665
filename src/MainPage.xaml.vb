' Shows a fixed HTML heading and bold line in the page's browser control.
Imports System.Windows.Controls

Partial Public Class MainPage
    Inherits UserControl

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, which creates the webBrowser element from the XAML.
        webBrowser.NavigateToString("<h1> SiteExemplo.example </h1> <p> <strong>Quase tudo para Visual Basic </strong> </p>")
    End Sub

End Class
