''' <summary>
''' The start with the search history that Load reads, and the previous-search buttons and Exit that use it.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' The six lines form three start/end pairs, one for each previous-search button: 10.1–10.9,
    ''' 11.1–11.9 and 12.1–12.9.
    ''' </summary>
    Const HISTORY As String = "127.0.10.1" & vbCrLf & "127.0.10.9" & vbCrLf & "127.0.11.1" & vbCrLf & "127.0.11.9" & vbCrLf & "127.0.12.1" & vbCrLf & "127.0.12.9"

    <Fact>
    Public Sub Start_OpensMainWindowWithHistoryInTheLabels()
        Dim program As New ProgramRun(HISTORY)
        Try
            Assert.Equal("Serial Grabber", program.Read(Function() program.Form.Text))
            ' Each label shows a pair as start, two spaces, an arrow, two spaces, end.
            Assert.Equal({"127.0.10.1  -->  127.0.10.9", "127.0.11.1  -->  127.0.11.9", "127.0.12.1  -->  127.0.12.9"},
                         program.Read(Function() {program.Form.lbl1.Text, program.Form.lbl2.Text, program.Form.lbl3.Text}))
        Finally
            program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Start_WithoutHistoryFile_GivesEmptyPairs()
        Dim program As New ProgramRun()
        Try
            ' With no history file, the label holds only the separator, and choosing rad1 leaves
            ' the first and eighth boxes empty.
            Assert.Equal("  -->  ", program.Read(Function() program.Form.lbl1.Text))
            program.Run(Sub() program.Form.rad1.Checked = True)
            Assert.Equal("", program.Read(Function() program.Form.txt1st.Text & program.Form.txt8th.Text))
        Finally
            program.Close()
        End Try
    End Sub
    <Fact>
    Public Sub ExitButton_WritesTheNewRangeFirstAndMovesTheOlderPairsDown()
        Dim program As New ProgramRun(HISTORY)
        Try
            program.EnterRange("127.0.0.1", "127.0.0.2")
            program.Run(Sub()
                            ' getPinger runs before the Exit click. Afterwards the file must start
                            ' with the typed pair, followed by the first two old pairs; the
                            ' 127.0.12 pair drops off, so three pairs remain.
                            program.Form.getPinger()
                            program.Form.btnExit.PerformClick()
                        End Sub)
        Finally
            program.Close()
        End Try
        ' These checks come after Close, which waits for the program to end, so the window is gone
        ' and the history file is complete.
        Assert.True(program.Form.IsDisposed)
        Assert.Equal({"127.0.0.1", "127.0.0.2", "127.0.10.1", "127.0.10.9", "127.0.11.1", "127.0.11.9"},
                     IO.File.ReadAllLines(IO.Path.Combine(program.Folder, "IPAddresses.txt")))
    End Sub

    <Fact>
    Public Sub Scan_ShowsTheNewRangeOnTheFirstRadioButton()
        Dim program As New ProgramRun(HISTORY)
        Try
            ' The new range is scanned and its save dialog is closed unanswered.
            program.Scan("127.0.0.5", "127.0.0.6", Sub(dialog) ProgramRun.Answer(dialog))
            program.Run(Sub()
                            ' Checking rad2 and then rad1 makes rad1 change even if it was already
                            ' checked, so the boxes are refilled from the first pair.
                            program.Form.rad2.Checked = True
                            program.Form.rad1.Checked = True
                        End Sub)
            Assert.Equal({"127.0.0.5  -->  127.0.0.6", "127.0.0.5  -->  127.0.0.6"}, program.Read(Function() {program.Form.lbl1.Text,
                String.Join(".", {program.Form.txt1st.Text, program.Form.txt2nd.Text, program.Form.txt3rd.Text, program.Form.txt4th.Text}) & "  -->  " &
                String.Join(".", {program.Form.txt5th.Text, program.Form.txt6th.Text, program.Form.txt7th.Text, program.Form.txt8th.Text})}))
        Finally
            program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FileExit_ClosesWithoutWritingTheHistory()
        Dim program As New ProgramRun()
        Try
            program.Run(Sub() program.Form.ExitToolStripMenuItem.PerformClick())
        Finally
            program.Close()
        End Try
        Assert.True(program.Form.IsDisposed)
        ' Leaving through File > Exit must not create a history file in a folder that had none.
        Assert.False(IO.File.Exists(IO.Path.Combine(program.Folder, "IPAddresses.txt")))
    End Sub

    <Fact>
    Public Sub PreviousSearch_FillsTheEightBoxesWithItsPair()
        Dim program As New ProgramRun(HISTORY)
        Try
            Dim radios() As RadioButton = {program.Form.rad1, program.Form.rad2, program.Form.rad3}
            For i As Integer = 0 To 2
                program.Run(Sub() radios(i).Checked = True)
                Assert.Equal("127.0.1" & i & ".1 127.0.1" & i & ".9", program.Read(Function() String.Join(".", {program.Form.txt1st.Text, program.Form.txt2nd.Text, program.Form.txt3rd.Text, program.Form.txt4th.Text}) & " " &
                                                                                 String.Join(".", {program.Form.txt5th.Text, program.Form.txt6th.Text, program.Form.txt7th.Text, program.Form.txt8th.Text})))
            Next
        Finally
            program.Close()
        End Try
    End Sub
End Class
