''' <summary>
''' About window, opened from Help &gt; About: the program's name and version and a picture of
''' the phone model it reads.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'FUNCTION:          CALLED FROM:    CALLS:              OPERATION:
        'frmAbout_Load      Help-->About                        Shows the version from the assembly
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close() 'Closes the About window
    End Sub
End Class
