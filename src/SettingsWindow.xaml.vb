Imports System.Reflection

''' <summary>
''' Interaction logic for SettingsWindow.xaml
''' </summary>
Public Class SettingsWindow
    ''' <summary>
    ''' This fills the Help, Support and About tabs from resources and assembly attributes.
    ''' </summary>
    Private Sub onLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Loaded

        ' set fast fields on loading window
        tbkHelp.Text = My.Resources.HelpText

        ' get current assembly info
        Dim assem As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info

        ' set version info
        lblProductName.Content = assem.ProductName
        lblVersion.Content = assem.Version
        lblCopyright.Content = assem.Copyright
        tbxDescription.Text = assem.Description

        Dim resLink As String = Nothing

        ' set and activate company site link 
        resLink = My.Resources.CompanySiteLink
        tbkCompanySite.Text = resLink
        ' The Uid holds the target that goExternal passes to Process.Start. The text and the image
        ' share one link.
        tbkCompanySite.Uid = resLink

        AddHandler tbkCompanySite.MouseDown, AddressOf goExternal
        imgCompany.Uid = resLink
        AddHandler imgCompany.MouseDown, AddressOf goExternal

        ' set and activate support mail
        resLink = My.Resources.SupportMailAddress
        tbkSupportMail.Text = resLink
        ' The address is shown plain. The mailto: prefix makes Process.Start open the default mail
        ' client.
        tbkSupportMail.Uid = "mailto:" & resLink
        AddHandler tbkSupportMail.MouseDown, AddressOf goExternal

        ' set and activate donate link
        resLink = My.Resources.DonateLink
        ' The donate image has only a Uid and no text link next to it.
        imgDonate.Uid = resLink
        AddHandler imgDonate.MouseDown, AddressOf goExternal

    End Sub

    ''' <summary>
    ''' Open defined external site or mail client.
    ''' </summary>
    ''' <param name="sender">label or image holds needed link in field UID</param>
    Private Sub goExternal(ByVal sender As Object, ByVal e As EventArgs)

        ' golden key: UID = external site or mailto: constant. Because we may activate
        ' only text blocks and images as links on this window, it is implicit that the
        ' string from the UID field needs to be executed when we click these objects.

        System.Diagnostics.Process.Start(sender.Uid)

    End Sub

End Class
