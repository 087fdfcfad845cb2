Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub tsmReadRadio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmReadRadio.Click
        ReadRadio()
        ' The read goes on whatever is typed: Radio Information shows the password only when it matches.
        If RadioData.Hidden.Password <> "" Then LastPW = InputBox("This radio holds a password. Enter it:", "Read Radio")
    End Sub

    Private Sub tsmRadioInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRadioInfo.Click
        frmReadOnlyHidden.ViewROHData()
    End Sub

    Private Sub tsmSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmQ_Series.Click, tsmNXDN_Series.Click
        ' tsmQ_Series shows help\Q_Series.htm, tsmNXDN_Series help\NXDN_Series.htm
        Help.ShowHelp(Me, IO.Path.Combine(Application.StartupPath, "help", sender.Name.Substring(3) & ".htm"))
    End Sub

End Class
