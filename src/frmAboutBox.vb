''' <summary>
''' An About box that fills its labels and text boxes when the form loads, using assembly metadata
''' and the shared version and folder values on frmMain. Each browse button then opens Windows
''' Explorer at the path shown in its matching text box. The browse handlers therefore depend on
''' Load having filled those boxes first.
''' </summary>
Public NotInheritable Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set the title of the form.
            Dim applicationTitle As String
            ' If the assembly title is empty, the title falls back to the assembly name without
            ' its extension.
            If My.Application.Info.Title <> "" Then
                applicationTitle = My.Application.Info.Title & " Framework"
            Else
                applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName) & " Framework"
            End If
            Me.Text = String.Format("About {0}", applicationTitle)
            ' Initialize all of the text displayed on the About Box.
            Me.LabelProductName.Text = My.Application.Info.ProductName
            Me.LabelVersion.Text = String.Format("Version {0}", frmMain.myVersion)
            Me.LabelCopyright.Text = My.Application.Info.Copyright
            ' The per-user path is built from a fixed profile layout and the current user name,
            ' and is never checked for existence.
            Me.TextBoxUser.Text = "C:\Documents and Settings\" & SystemInformation.UserName & "\Local Settings\Application Data\Tuner_Express"
            Me.TextBoxUserfiles.Text = frmMain.userFolder
            Me.TextBoxRoot.Text = frmMain.deploymentFolder
            ' Mid is 1-based, so its length is the index of the last separator, which trims the
            ' final folder: "C:\App\Deploy" has its last separator at 6, giving "C:\App".
            Me.TextBoxInstallation.Text = Mid(frmMain.deploymentFolder, 1, frmMain.deploymentFolder.LastIndexOf(IO.Path.DirectorySeparatorChar))
        Catch ex As Exception
            ' Any exception earlier in the Try ends up here, so the text boxes after the failing
            ' line stay empty.
            Me.TextBoxInstallation.Text = "Error finding installation directory!!!"
        End Try


    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ButtonBrowseInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseInstall.Click
        Try
            ' The same pattern is used by all four browse buttons: the text is passed to Explorer
            ' as is, and any launch exception is discarded without notice.
            System.Diagnostics.Process.Start("explorer.exe", TextBoxInstallation.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonBrowseRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseRoot.Click
        Try
            System.Diagnostics.Process.Start("explorer.exe", TextBoxRoot.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonBrowseUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseUser.Click
        Try
            System.Diagnostics.Process.Start("explorer.exe", TextBoxUser.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonBrowseUserfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowseUserfiles.Click
        Try
            System.Diagnostics.Process.Start("explorer.exe", TextBoxUserfiles.Text)
        Catch ex As Exception

        End Try
    End Sub
End Class
