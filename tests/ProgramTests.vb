''' <summary>
''' WPF can't create the windows here, so these tests read from the built PopupImageViewer.exe what
''' its windows read from it at run time.
''' </summary>
Public Class ProgramTests

    Private Shared ReadOnly Program As Assembly = Assembly.LoadFrom(Path.Combine(AppContext.BaseDirectory, "PopupImageViewer.exe"))

    ''' <summary>
    ''' The WPF resources of the build, by their lower-case names, as pack URIs look them up.
    ''' </summary>
    Private Shared Function WpfResources() As Dictionary(Of String, Byte())
        Dim found As New Dictionary(Of String, Byte())
        Using reader As New ResourceReader(Program.GetManifestResourceStream("PopupImageViewer.g.resources"))
            Dim entry = reader.GetEnumerator()
            While entry.MoveNext()
                Using content As New MemoryStream()
                    CType(entry.Value, Stream).CopyTo(content)
                    found.Add(CStr(entry.Key), content.ToArray())
                End Using
            End While
        End Using
        Return found
    End Function

    Private Shared Function MyResource(name As String) As String
        Dim resources = Program.GetType("PopupImageViewer.My.Resources.Resources", True)
        Return CStr(resources.GetProperty(name, BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing))
    End Function

    <Fact>
    Public Sub BothStartupWindowsAndTheSupportImagesAreInTheBuild()
        Dim found = WpfResources()
        ' Application.xaml's StartupUri and app_Startup's "SettingsWindow.xaml", compiled.
        Assert.Contains("mainwindow.baml", found.Keys)
        Dim settingsWindow = System.Text.Encoding.UTF8.GetString(found("settingswindow.baml"))
        For Each image In {"Images/Company.png", "Images/Donate.png"}
            Assert.Contains(image.ToLowerInvariant(), found.Keys)
            Assert.Contains(image, settingsWindow)
        Next
    End Sub

    <Fact>
    Public Sub SettingsWindowFindsItsStringsThroughMyResources()
        Assert.Contains("Esc", MyResource("HelpText"))
        For Each link In {MyResource("CompanySiteLink"), MyResource("DonateLink")}
            Assert.Equal("https", New Uri(link, UriKind.Absolute).Scheme)
        Next
        ' goExternal puts "mailto:" in front of the address itself.
        Dim mail = MyResource("SupportMailAddress")
        Assert.Contains("@", mail)
        Assert.DoesNotContain("mailto:", mail)
    End Sub

    <Fact>
    Public Sub AboutTabFindsTheAssemblyAttributes()
        Assert.Equal("PopupImageViewer", Program.GetCustomAttribute(Of AssemblyProductAttribute)().Product)
        Assert.NotEmpty(Program.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright)
        Assert.NotEmpty(Program.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description)
    End Sub

End Class
