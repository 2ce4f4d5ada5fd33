Namespace My
    ''' <summary>
    ''' My.Application of this WPF program: the running Application, which holds ImagePath and Info.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Module MyWpfExtension
        Friend ReadOnly Property Application() As Global.PopupImageViewer.Application
            Get
                Return CType(Global.System.Windows.Application.Current, Global.PopupImageViewer.Application)
            End Get
        End Property
    End Module
End Namespace
