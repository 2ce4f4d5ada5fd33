Namespace My.Resources

    ''' <summary>
    ''' A strongly typed access to the strings of Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PopupImageViewer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property HelpText() As String
            Get
                Return ResourceManager.GetString("HelpText")
            End Get
        End Property

        Friend ReadOnly Property CompanySiteLink() As String
            Get
                Return ResourceManager.GetString("CompanySiteLink")
            End Get
        End Property

        Friend ReadOnly Property SupportMailAddress() As String
            Get
                Return ResourceManager.GetString("SupportMailAddress")
            End Get
        End Property

        Friend ReadOnly Property DonateLink() As String
            Get
                Return ResourceManager.GetString("DonateLink")
            End Get
        End Property
    End Module
End Namespace
