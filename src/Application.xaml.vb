''' <summary>
''' Decides at startup what to show: with no command-line argument it opens the settings window,
''' otherwise it stores the first argument as the image path that the main window loads.
''' </summary>
Class Application

    ' Application-level events, such as Startup, Exit, and DispatcherUnhandledException
    ' can be handled in this file.

    Public Property ImagePath As String = Nothing

    Private Sub app_Startup(sender As Object, e As System.Windows.StartupEventArgs)
        If e.Args.Length = 0 Then
            Me.StartupUri = New Uri("SettingsWindow.xaml", UriKind.Relative)
        Else
            ' Any arguments after the first are ignored.
            ImagePath = e.Args(0)
        End If
    End Sub

    Friend ReadOnly Property Info() As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        <Global.System.Diagnostics.DebuggerHidden()> _
        Get
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(Global.System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property
End Class
