''' <summary>
''' The Help menu's two windows.
''' </summary>
Public Class HelpTests
    ''' <summary>
    ''' Each test builds its own ProgramRun, so every test gets a freshly started main window in a
    ''' new working folder, with no search history file.
    ''' </summary>
    ReadOnly m_Program As New ProgramRun()

    <Fact>
    Public Sub HelpMenu_OpensTheHelpWindow()
        Try
            m_Program.Run(Sub() m_Program.Form.HelpToolStripMenuItem1.PerformClick())
            ' The click returns without handing back the new window, so the test polls the open
            ' forms until a visible frmHelp appears, for up to 30 seconds.
            Dim help As frmHelp = ProgramRun.WaitFor(Function() ProgramRun.OpenForms().OfType(Of frmHelp).FirstOrDefault(Function(f) f.Visible))
            Assert.Contains("Start Scanning", m_Program.Read(Function() help.txtHelp.Text))
        Finally
            ' Close waits for the program's entry point to return, and the next test's start runs
            ' on the same thread only after that.
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutMenu_OpensTheAboutWindowWithThePhonePicture()
        Try
            m_Program.Run(Sub() m_Program.Form.AboutToolStripMenuItem.PerformClick())
            Dim about As frmAbout = ProgramRun.WaitFor(Function() ProgramRun.OpenForms().OfType(Of frmAbout).FirstOrDefault(Function(f) f.Visible))
            Dim picture As Drawing.Image = m_Program.Read(Function() about.picPhone.Image)
            Assert.NotNull(picture)
            Assert.Equal(IPPhonePing.My.Resources._7940.Size, picture.Size)
            m_Program.Run(Sub() about.btnOK.PerformClick())
            ' IsDisposed is read on the window's thread and shows that the OK click closed the
            ' window.
            Assert.True(m_Program.Read(Function() about.IsDisposed))
        Finally
            m_Program.Close()
        End Try
    End Sub
End Class
