''' <summary>
''' Fills an About dialog with the application's assembly details when the form loads, and closes it
''' when OK is clicked. The window is first moved to the point that Main.GetPoint returns.
''' </summary>
Public Class FrmAbout

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub FrmAbout_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LogoPictureBox.Image = My.Resources.DoctorH
        Location = Main.GetPoint()

        ' Initialize all of the text displayed on the About Box.
        Dim AppInfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
        Dim sTitle As String
        ' When the assembly title is empty, the caption uses the assembly name passed through
        ' Path.GetFileNameWithoutExtension, so the caption is not left as the bare "About ".
        If My.Application.Info.Title <> "" Then
            sTitle = AppInfo.Title
        Else
            sTitle = System.IO.Path.GetFileNameWithoutExtension(AppInfo.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", sTitle)

        Me.LabelProductName.Text = AppInfo.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", AppInfo.Version.ToString)
        Me.LabelCopyright.Text = AppInfo.Copyright
        Me.LabelCompanyName.Text = AppInfo.CompanyName
        Me.TextBoxDescription.Text = "程序设计：示例作者" + vbCrLf + vbCrLf + "E-mail: developer@mail.example" + vbCrLf + vbCrLf + "软件著作权号: 2000SR000000"
        AppInfo = Nothing
    End Sub
End Class
