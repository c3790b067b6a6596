''' <summary>
''' About dialog that shows the assembly version and the executable file's date, and closes on OK.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblVersion.Text = System.String.Format("Version {0}", _
            My.Application.Info.Version.ToString)

        ' The date is the timestamp of the executable file in the application folder.
        lblVersionDate.Text = FormatDateTime(FileDateTime( _
            My.Application.Info.DirectoryPath & "\BEAMPAApp.exe"), _
            DateFormat.ShortDate)

    End Sub

    Private Sub btnOkAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkAbout.Click
        Me.Close()
    End Sub

End Class
