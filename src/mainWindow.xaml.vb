Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media.Imaging
Class MainWindow

    Dim posMouse As Point

    Private Sub onLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Loaded
        Dim uriSource As String
        Dim bitmap As BitmapImage
        Dim pixelWidth As Integer
        Dim pixelHeight As Integer

        ' This is set only when a command-line argument was given, which is also the only case
        ' where startup opens this window.
        uriSource = My.Application.ImagePath
        bitmap = New BitmapImage
        bitmap.BeginInit()
        ' New Uri(String) needs an absolute path, so a relative file name is made full first.
        bitmap.UriSource = New Uri(System.IO.Path.GetFullPath(uriSource))
        bitmap.EndInit()
        Me.ImageView.Source = bitmap
        Me.Icon = bitmap
        pixelWidth = bitmap.PixelWidth
        pixelHeight = bitmap.PixelHeight
        ' The image takes its pixel size, and the window follows it (onResize).
        Me.ImageView.Width = pixelWidth
        Me.ImageView.Height = pixelHeight
        ' Only the part after the last backslash is kept. For example, "C:\pics\cat.png" gives
        ' "cat.png", and a path without backslashes stays whole.
        Dim splittedFileName() As String = bitmap.UriSource.OriginalString.Split("\")
        ' The tooltip shows the name and pixel size on two lines, e.g. "cat.png" then "640x480".
        Me.ImageView.ToolTip = splittedFileName(splittedFileName.Length - 1) & vbCrLf & pixelWidth.ToString & "x" & pixelHeight.ToString

    End Sub

    ''' <summary>
    ''' resize app window by content
    ''' </summary>
    Private Sub onResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged, ImageView.SizeChanged

        Me.Width = Me.ImageView.Width
        Me.Height = Me.ImageView.Height
    End Sub

    ''' <summary>
    ''' set actions on begins and ends moving image
    ''' </summary>
    Private Sub onMouseLeftDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles Me.MouseLeftButtonDown
        ' This is the drag start point; each later move is measured from it.
        posMouse = e.GetPosition(Me.Parent)
        ' These handlers exist only while the left button is down. Leaving the window ends the
        ' drag the same way as releasing the button.
        AddHandler Me.MouseMove, AddressOf moveByMouse
        AddHandler Me.MouseLeave, AddressOf onMouseLeftUp
    End Sub

    ''' <summary>
    ''' reset actions on moving stops
    ''' </summary>
    Private Sub onMouseLeftUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs) Handles Me.MouseLeftButtonUp
        RemoveHandler Me.MouseMove, AddressOf moveByMouse
        RemoveHandler Me.MouseLeave, AddressOf onMouseLeftUp
    End Sub

    ''' <summary>
    ''' move this window from current mouse position
    ''' </summary>
    Private Sub moveByMouse(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseEventArgs)
        ' The window shifts by the cursor's offset from the start point, e.g. 5 right and 3 down
        ' adds 5 to Left and 3 to Top.
        Dim posCurrMouse As Point = Mouse.GetPosition(Me.Parent)

        Me.Left += posCurrMouse.X - posMouse.X
        Me.Top += posCurrMouse.Y - posMouse.Y
    End Sub

    ''' <summary>
    ''' change this window position
    ''' </summary>
    ''' <param name="x">move horizontal</param>
    ''' <param name="y">move vertical</param>
    Private Sub moveMe(ByVal x As Integer, ByVal y As Integer)
        Me.Left += x
        Me.Top += y
    End Sub

    ''' <summary>
    ''' change this image size, the window follows it
    ''' </summary>
    ''' <param name="p">grow on both sides</param>
    Private Sub resizeMe(ByVal p As Integer)
        Me.ImageView.Width += p
        Me.ImageView.Height += p
    End Sub

    Private Sub closeByMouse(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseRightButtonUp
        Me.closeMe()
    End Sub

    ''' <summary>
    ''' Any loss of activation closes the viewer, including clicking another window.
    ''' </summary>
    Private Sub closeByFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivated
        Me.closeMe()
    End Sub

    ''' <summary>
    ''' PreviewKeyDown gets keys before child elements can handle them. Each arrow press moves the
    ''' window by 10 units.
    ''' </summary>
    Private Sub byKeyboard(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles Me.PreviewKeyDown
        Select Case e.Key
            Case Input.Key.Escape
                closeMe()
            Case Input.Key.Left
                moveMe(-10, 0)
            Case Input.Key.Right
                moveMe(10, 0)
            Case Input.Key.Up
                moveMe(0, -10)
            Case Input.Key.Down
                moveMe(0, 10)
            Case Input.Key.OemPlus
                resizeMe(10)
            Case Input.Key.OemMinus
                resizeMe(-10)
        End Select
    End Sub

    Private Sub closeMe()
        Me.Close()
    End Sub

End Class
