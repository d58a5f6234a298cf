<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPPhonePing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIPPhonePing))
        Me.txt5th = New System.Windows.Forms.TextBox
        Me.txt6th = New System.Windows.Forms.TextBox
        Me.txt7th = New System.Windows.Forms.TextBox
        Me.txt8th = New System.Windows.Forms.TextBox
        Me.txt1st = New System.Windows.Forms.TextBox
        Me.txt2nd = New System.Windows.Forms.TextBox
        Me.txt3rd = New System.Windows.Forms.TextBox
        Me.txt4th = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstFixedAssets = New System.Windows.Forms.ListBox
        Me.btnGetXML = New System.Windows.Forms.Button
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFile = New System.Windows.Forms.SaveFileDialog
        Me.chkIPAddress = New System.Windows.Forms.CheckBox
        Me.chkPhoneDN = New System.Windows.Forms.CheckBox
        Me.chkSerialNo = New System.Windows.Forms.CheckBox
        Me.chkMAC = New System.Windows.Forms.CheckBox
        Me.chkModelNo = New System.Windows.Forms.CheckBox
        Me.chkSwitch = New System.Windows.Forms.CheckBox
        Me.chkSwitchPort = New System.Windows.Forms.CheckBox
        Me.chkSwitchIP = New System.Windows.Forms.CheckBox
        Me.chkSwitchSpeed = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.rad3 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt5th
        '
        Me.txt5th.Location = New System.Drawing.Point(202, 398)
        Me.txt5th.Name = "txt5th"
        Me.txt5th.Size = New System.Drawing.Size(34, 20)
        Me.txt5th.TabIndex = 5
        '
        'txt6th
        '
        Me.txt6th.Location = New System.Drawing.Point(242, 398)
        Me.txt6th.Name = "txt6th"
        Me.txt6th.Size = New System.Drawing.Size(34, 20)
        Me.txt6th.TabIndex = 6
        '
        'txt7th
        '
        Me.txt7th.Location = New System.Drawing.Point(283, 398)
        Me.txt7th.Name = "txt7th"
        Me.txt7th.Size = New System.Drawing.Size(34, 20)
        Me.txt7th.TabIndex = 7
        '
        'txt8th
        '
        Me.txt8th.Location = New System.Drawing.Point(323, 398)
        Me.txt8th.Name = "txt8th"
        Me.txt8th.Size = New System.Drawing.Size(34, 20)
        Me.txt8th.TabIndex = 8
        '
        'txt1st
        '
        Me.txt1st.Location = New System.Drawing.Point(203, 354)
        Me.txt1st.Name = "txt1st"
        Me.txt1st.Size = New System.Drawing.Size(34, 20)
        Me.txt1st.TabIndex = 1
        '
        'txt2nd
        '
        Me.txt2nd.Location = New System.Drawing.Point(242, 354)
        Me.txt2nd.Name = "txt2nd"
        Me.txt2nd.Size = New System.Drawing.Size(34, 20)
        Me.txt2nd.TabIndex = 2
        '
        'txt3rd
        '
        Me.txt3rd.Location = New System.Drawing.Point(283, 354)
        Me.txt3rd.Name = "txt3rd"
        Me.txt3rd.Size = New System.Drawing.Size(34, 20)
        Me.txt3rd.TabIndex = 3
        '
        'txt4th
        '
        Me.txt4th.Location = New System.Drawing.Point(323, 354)
        Me.txt4th.Name = "txt4th"
        Me.txt4th.Size = New System.Drawing.Size(34, 20)
        Me.txt4th.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(183, 374)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 21)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Range:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstFixedAssets
        '
        Me.lstFixedAssets.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFixedAssets.HorizontalScrollbar = True
        Me.lstFixedAssets.ItemHeight = 14
        Me.lstFixedAssets.Location = New System.Drawing.Point(12, 38)
        Me.lstFixedAssets.Name = "lstFixedAssets"
        Me.lstFixedAssets.Size = New System.Drawing.Size(616, 298)
        Me.lstFixedAssets.TabIndex = 34
        '
        'btnGetXML
        '
        Me.btnGetXML.Location = New System.Drawing.Point(12, 350)
        Me.btnGetXML.Name = "btnGetXML"
        Me.btnGetXML.Size = New System.Drawing.Size(171, 33)
        Me.btnGetXML.TabIndex = 9
        Me.btnGetXML.Text = "Start Scanning"
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(12, 389)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(171, 30)
        Me.txtLog.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(252, 374)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 21)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "To"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(637, 351)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(101, 32)
        Me.btnStop.TabIndex = 37
        Me.btnStop.Text = "Cancel Scan"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(637, 387)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(101, 32)
        Me.btnExit.TabIndex = 38
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(750, 24)
        Me.MenuStrip1.TabIndex = 40
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'chkIPAddress
        '
        Me.chkIPAddress.AutoSize = True
        Me.chkIPAddress.Checked = True
        Me.chkIPAddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIPAddress.Location = New System.Drawing.Point(634, 42)
        Me.chkIPAddress.Name = "chkIPAddress"
        Me.chkIPAddress.Size = New System.Drawing.Size(77, 17)
        Me.chkIPAddress.TabIndex = 41
        Me.chkIPAddress.Text = "IP Address"
        Me.chkIPAddress.UseVisualStyleBackColor = True
        '
        'chkPhoneDN
        '
        Me.chkPhoneDN.AutoSize = True
        Me.chkPhoneDN.Checked = True
        Me.chkPhoneDN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhoneDN.Location = New System.Drawing.Point(634, 65)
        Me.chkPhoneDN.Name = "chkPhoneDN"
        Me.chkPhoneDN.Size = New System.Drawing.Size(76, 17)
        Me.chkPhoneDN.TabIndex = 42
        Me.chkPhoneDN.Text = "Phone DN"
        Me.chkPhoneDN.UseVisualStyleBackColor = True
        '
        'chkSerialNo
        '
        Me.chkSerialNo.AutoSize = True
        Me.chkSerialNo.Checked = True
        Me.chkSerialNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSerialNo.Location = New System.Drawing.Point(634, 88)
        Me.chkSerialNo.Name = "chkSerialNo"
        Me.chkSerialNo.Size = New System.Drawing.Size(92, 17)
        Me.chkSerialNo.TabIndex = 43
        Me.chkSerialNo.Text = "Serial Number"
        Me.chkSerialNo.UseVisualStyleBackColor = True
        '
        'chkMAC
        '
        Me.chkMAC.AutoSize = True
        Me.chkMAC.Checked = True
        Me.chkMAC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMAC.Location = New System.Drawing.Point(634, 111)
        Me.chkMAC.Name = "chkMAC"
        Me.chkMAC.Size = New System.Drawing.Size(90, 17)
        Me.chkMAC.TabIndex = 44
        Me.chkMAC.Text = "MAC Address"
        Me.chkMAC.UseVisualStyleBackColor = True
        '
        'chkModelNo
        '
        Me.chkModelNo.AutoSize = True
        Me.chkModelNo.Checked = True
        Me.chkModelNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkModelNo.Location = New System.Drawing.Point(634, 134)
        Me.chkModelNo.Name = "chkModelNo"
        Me.chkModelNo.Size = New System.Drawing.Size(95, 17)
        Me.chkModelNo.TabIndex = 45
        Me.chkModelNo.Text = "Model Number"
        Me.chkModelNo.UseVisualStyleBackColor = True
        '
        'chkSwitch
        '
        Me.chkSwitch.AutoSize = True
        Me.chkSwitch.Location = New System.Drawing.Point(634, 217)
        Me.chkSwitch.Name = "chkSwitch"
        Me.chkSwitch.Size = New System.Drawing.Size(89, 17)
        Me.chkSwitch.TabIndex = 46
        Me.chkSwitch.Text = "Switch Name"
        Me.chkSwitch.UseVisualStyleBackColor = True
        '
        'chkSwitchPort
        '
        Me.chkSwitchPort.AutoSize = True
        Me.chkSwitchPort.Location = New System.Drawing.Point(634, 263)
        Me.chkSwitchPort.Name = "chkSwitchPort"
        Me.chkSwitchPort.Size = New System.Drawing.Size(80, 17)
        Me.chkSwitchPort.TabIndex = 47
        Me.chkSwitchPort.Text = "Switch Port"
        Me.chkSwitchPort.UseVisualStyleBackColor = True
        '
        'chkSwitchIP
        '
        Me.chkSwitchIP.AutoSize = True
        Me.chkSwitchIP.Location = New System.Drawing.Point(634, 240)
        Me.chkSwitchIP.Name = "chkSwitchIP"
        Me.chkSwitchIP.Size = New System.Drawing.Size(112, 17)
        Me.chkSwitchIP.TabIndex = 48
        Me.chkSwitchIP.Text = "Switch IP Address"
        Me.chkSwitchIP.UseVisualStyleBackColor = True
        '
        'chkSwitchSpeed
        '
        Me.chkSwitchSpeed.AutoSize = True
        Me.chkSwitchSpeed.Location = New System.Drawing.Point(634, 286)
        Me.chkSwitchSpeed.Name = "chkSwitchSpeed"
        Me.chkSwitchSpeed.Size = New System.Drawing.Size(114, 17)
        Me.chkSwitchSpeed.TabIndex = 49
        Me.chkSwitchSpeed.Text = "Switch Port Speed"
        Me.chkSwitchSpeed.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(634, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 42)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Only available for some models Eg. 7940G/7960G"
        '
        'rad1
        '
        Me.rad1.AutoSize = True
        Me.rad1.Location = New System.Drawing.Point(374, 358)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(14, 13)
        Me.rad1.TabIndex = 53
        Me.rad1.TabStop = True
        Me.rad1.UseVisualStyleBackColor = True
        '
        'rad2
        '
        Me.rad2.AutoSize = True
        Me.rad2.Location = New System.Drawing.Point(374, 382)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(14, 13)
        Me.rad2.TabIndex = 54
        Me.rad2.TabStop = True
        Me.rad2.UseVisualStyleBackColor = True
        '
        'rad3
        '
        Me.rad3.AutoSize = True
        Me.rad3.Location = New System.Drawing.Point(374, 406)
        Me.rad3.Name = "rad3"
        Me.rad3.Size = New System.Drawing.Size(14, 13)
        Me.rad3.TabIndex = 55
        Me.rad3.TabStop = True
        Me.rad3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(371, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Use Previous Search:"
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(394, 359)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(234, 18)
        Me.lbl1.TabIndex = 58
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(394, 381)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(234, 18)
        Me.lbl2.TabIndex = 59
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(394, 404)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(234, 18)
        Me.lbl3.TabIndex = 60
        '
        'frmIPPhonePing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 434)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.rad3)
        Me.Controls.Add(Me.rad2)
        Me.Controls.Add(Me.rad1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkSwitchSpeed)
        Me.Controls.Add(Me.chkSwitchIP)
        Me.Controls.Add(Me.chkSwitchPort)
        Me.Controls.Add(Me.chkSwitch)
        Me.Controls.Add(Me.chkModelNo)
        Me.Controls.Add(Me.chkMAC)
        Me.Controls.Add(Me.chkSerialNo)
        Me.Controls.Add(Me.chkPhoneDN)
        Me.Controls.Add(Me.chkIPAddress)
        Me.Controls.Add(Me.lstFixedAssets)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt5th)
        Me.Controls.Add(Me.txt2nd)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.txt1st)
        Me.Controls.Add(Me.txt6th)
        Me.Controls.Add(Me.txt3rd)
        Me.Controls.Add(Me.btnGetXML)
        Me.Controls.Add(Me.txt8th)
        Me.Controls.Add(Me.txt7th)
        Me.Controls.Add(Me.txt4th)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIPPhonePing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial Grabber"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt5th As System.Windows.Forms.TextBox
    Friend WithEvents txt6th As System.Windows.Forms.TextBox
    Friend WithEvents txt7th As System.Windows.Forms.TextBox
    Friend WithEvents txt8th As System.Windows.Forms.TextBox
    Friend WithEvents txt1st As System.Windows.Forms.TextBox
    Friend WithEvents txt2nd As System.Windows.Forms.TextBox
    Friend WithEvents txt3rd As System.Windows.Forms.TextBox
    Friend WithEvents txt4th As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstFixedAssets As System.Windows.Forms.ListBox
    Friend WithEvents btnGetXML As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkIPAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhoneDN As System.Windows.Forms.CheckBox
    Friend WithEvents chkSerialNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkMAC As System.Windows.Forms.CheckBox
    Friend WithEvents chkModelNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitch As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitchPort As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitchIP As System.Windows.Forms.CheckBox
    Friend WithEvents chkSwitchSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label

End Class
