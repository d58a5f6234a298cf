''' <summary>
''' Scanning, columns, bad ranges, Cancel and Save through the main window, with the stand-in
''' phones of stubs/ on 127.0.0.2 to 127.0.0.4 (127.0.0.1 and 127.0.0.5 reply to a ping but have
''' no phone).
''' </summary>
Public Class ScanTests
    ''' <summary>
    ''' Each test starts its own program in a fresh folder, and the Finally blocks close it again.
    ''' </summary>
    ReadOnly m_Program As New ProgramRun()

    Private Function Sorted(ByVal list As ArrayList) As String()
        Return list.Cast(Of String).OrderBy(Function(s) New Version(s)).ToArray()
    End Function

    <Fact>
    Public Sub Scan_ListsEachPhoneAndSavesTheHtmlPage()
        Dim sFile As String = IO.Path.Combine(m_Program.Folder, "scan.html")
        Try
            ' The scan answers its save dialog with scan.html and filter 1, the HTML type, and the
            ' log must end as Scan Complete.
            Assert.Equal("Scan Complete", m_Program.Scan("127.0.0.1", "127.0.0.5", Sub(dialog) ProgramRun.SaveAs(dialog, sFile, 1)))
            ' All five addresses answer a ping, so asReturn holds every one of them even though
            ' only three have a phone.
            Assert.Equal({"127.0.0.1", "127.0.0.2", "127.0.0.3", "127.0.0.4", "127.0.0.5"}, Sorted(m_Program.Form.asReturn))
            Dim sLines() As String = m_Program.Read(Function() m_Program.Form.lstFixedAssets.Items.Cast(Of String).ToArray())
            ' One header line plus one line for each of the three phones gives 4.
            Assert.Equal(4, sLines.Length)
            Assert.StartsWith("IP Address", sLines(0))
            Assert.Contains(sLines, Function(s) s.StartsWith("127.0.0.3") AndAlso s.Contains("4002") AndAlso s.Contains("fch1234a003") AndAlso s.Contains("00112233aa03") AndAlso s.Contains("cp-7960g"))
            Dim sPage As String = IO.File.ReadAllText(sFile)
            Assert.Equal(m_Program.Form.sPageText, sPage)
            ' Splitting on <TR> gives one more piece than there are rows, so 3 rows give 4 pieces
            ' minus 1.
            Assert.Equal(3, sPage.Split({"<TR>"}, StringSplitOptions.None).Length - 1)
            Assert.Contains("<TR><td>127.0.0.4</td><td>4003</td><td>fch1234a004</td><td>00112233aa04</td><td>cp-7960g</td>", sPage)
            ' Only lines starting with 127. are kept, which leaves out the CSV header.
            Dim sCSVLines() As String = m_Program.Form.sCSVText.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries).Where(Function(s) s.StartsWith("127.")).ToArray()
            Assert.Equal(3, sCSVLines.Length)
            Assert.Contains("127.0.0.2,4001,fch1234a002,00112233aa02,cp-7940g,", sCSVLines)
        Finally
            m_Program.Close()
        End Try
    End Sub
    <Fact>
    Public Sub Scan_LastAddressReadWithoutPhone_KeepsTheHeaderRow()
        Try
            ' getInfo is called directly with a prepared list, so no ping takes place. OpensDialog
            ' posts the call with BeginInvoke because getInfo opens a modal dialog that Invoke
            ' would wait on.
            ProgramRun.Answer(m_Program.OpensDialog(Sub()
                                                        m_Program.Form.asReturn.AddRange({"127.0.0.2", "127.0.0.5"})
                                                        m_Program.Form.getInfo()
                                                    End Sub))
            Assert.StartsWith("IP Address,Phone DN,Serial No,MAC Address,Model No," & vbNewLine & "127.0.0.2,4001,", m_Program.Form.sCSVText)
            Assert.Contains("<td><B>IP Address</B></td><td><B>Phone DN</B></td><td><B>Serial No</B></td><td><B>MAC Address</B></td><td><B>Model No</B></td><TR><td>127.0.0.2</td>", m_Program.Form.sPageText)
        Finally
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Scan_RangeCrossingTheLastOctet_PingsEveryAddress()
        Try
            m_Program.Scan("127.0.0.254", "127.0.1.1", Sub(dialog) ProgramRun.Answer(dialog))
            Assert.Equal({"127.0.0.254", "127.0.0.255", "127.0.1.0", "127.0.1.1"}, Sorted(m_Program.Form.asReturn))
        Finally
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CancelScan_StopsTheWalkWithoutSaveDialog()
        Try
            ' FileName is cleared first so that the last check can show that no save dialog set
            ' it.
            m_Program.Run(Sub() m_Program.Form.SaveFile.FileName = "")
            Assert.Equal("Scan Cancelled", m_Program.Scan("127.0.0.1", "127.0.3.255", whileRunning:=Sub() m_Program.Form.btnStop.PerformClick()))
            ' Some replies but not all 1023 show that the walk began and then stopped early.
            Assert.InRange(m_Program.Form.asReturn.Count, 1, 1023)
            Assert.Equal("", m_Program.Read(Function() m_Program.Form.SaveFile.FileName))
        Finally
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Columns_FollowTheCheckBoxes()
        Try
            m_Program.Run(Sub()
                              m_Program.Form.chkIPAddress.Checked = False
                              m_Program.Form.chkMAC.Checked = False
                              m_Program.Form.chkSwitch.Checked = True
                              m_Program.Form.chkSwitchIP.Checked = True
                              m_Program.Form.chkSwitchPort.Checked = True
                              m_Program.Form.chkSwitchSpeed.Checked = True
                          End Sub)
            m_Program.Scan("127.0.0.4", "127.0.0.4", Sub(dialog) ProgramRun.Answer(dialog))
            Dim sLines() As String = m_Program.Read(Function() m_Program.Form.lstFixedAssets.Items.Cast(Of String).ToArray())
            For Each sLabel As String In {"Phone DN", "Serial No.", "Model No.", "Switch Name", "Switch IP", "Switch Port", "Switch Port Speed"}
                Assert.Contains(sLabel, sLines(0))
            Next
            ' The two unchecked columns must be missing from the header.
            Assert.DoesNotContain("IP Address", sLines(0))
            Assert.DoesNotContain("MAC Address", sLines(0))
            ' In the list, values sit in padded columns, and the expected text is exact. The port
            ' fastethernet0/7 and the speed 10 meet with no gap between them.
            Assert.Equal("4003         fch1234a004  cp-7960g  access-sw2  127.0.9.2     fastethernet0/710", sLines(1).TrimEnd())
            Assert.Contains("<td><B>Phone DN</B></td><td><B>Serial No</B></td><td><B>Model No</B></td><td><B>Switch Name</B></td><td><B>Switch IP</B></td><td><B>Switch Port</B></td><td><B>Switch Port Speed</B></td>" &
                            "<TR><td>4003</td><td>fch1234a004</td><td>cp-7960g</td><td>access-sw2</td><td>127.0.9.2</td><td>fastethernet0/7</td><td>10</td></TR>", m_Program.Form.sPageText)
            ' Each CSV line, header included, ends with a comma after its last value.
            Assert.StartsWith("Phone DN,Serial No,Model No,Switch Name,Switch IP,Switch Port,Switch Port Speed," & vbNewLine &
                              "4003,fch1234a004,cp-7960g,access-sw2,127.0.9.2,fastethernet0/7,10,", m_Program.Form.sCSVText)
        Finally
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BadRange_MarksTheBoxesAndPingsNothing()
        Try
            ' The second box holds a letter, the seventh is empty and the eighth holds 256, above
            ' 255. The first box, 127, is valid.
            m_Program.EnterRange("127.a.0.1", "127.0..256")
            ' The bad range opens a modal dialog, which is closed as its close box would close it.
            ProgramRun.Answer(m_Program.OpensDialog(Sub() m_Program.Form.btnGetXML.PerformClick()))
            ProgramRun.WaitFor(Function() m_Program.Read(Function() m_Program.Form.txtLog.Text = "Invalid IP Address Range"))
            ' The pause gives any reply time to reach asReturn on the window's thread before the
            ' list is checked for being empty, and lets the log be checked again afterwards.
            Threading.Thread.Sleep(2500)
            Assert.Equal({Drawing.Color.Red, Drawing.Color.Red, Drawing.Color.Red}, m_Program.Read(Function() {m_Program.Form.txt2nd.BackColor, m_Program.Form.txt7th.BackColor, m_Program.Form.txt8th.BackColor}))
            Assert.NotEqual(Drawing.Color.Red, m_Program.Read(Function() m_Program.Form.txt1st.BackColor))
            Assert.Empty(m_Program.Form.asReturn)
            Assert.Equal("Invalid IP Address Range", m_Program.Read(Function() m_Program.Form.txtLog.Text))
        Finally
            m_Program.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FileSave_WritesTheHtmlPageOrTheCsvText()
        Dim sHTMLFile As String = IO.Path.Combine(m_Program.Folder, "phones.html")
        Dim sCSVFile As String = IO.Path.Combine(m_Program.Folder, "phones.csv")
        Try
            m_Program.Scan("127.0.0.2", "127.0.0.2", Sub(dialog) ProgramRun.Answer(dialog))
            ' SaveAs counts filters from the list that begins with HTML File, so 1 saves HTML and
            ' 2 saves the next type, CSV.
            ProgramRun.SaveAs(m_Program.OpensDialog(Sub() m_Program.Form.SaveToolStripMenuItem.PerformClick()), sHTMLFile, 1)
            ProgramRun.SaveAs(m_Program.OpensDialog(Sub() m_Program.Form.SaveToolStripMenuItem.PerformClick()), sCSVFile, 2)
            ' The CSV file is waited for until it has text, so that it is not read before the save
            ' has written it.
            ProgramRun.WaitFor(Function() IO.File.Exists(sCSVFile) AndAlso IO.File.ReadAllText(sCSVFile) <> "")
            Assert.Contains("<TR><td>127.0.0.2</td>", IO.File.ReadAllText(sHTMLFile))
            Assert.Equal(m_Program.Form.sPageText, IO.File.ReadAllText(sHTMLFile))
            Assert.Equal(m_Program.Form.sCSVText, IO.File.ReadAllText(sCSVFile))
            Assert.Contains("127.0.0.2,4001,", IO.File.ReadAllText(sCSVFile))
        Finally
            m_Program.Close()
        End Try
    End Sub
End Class
