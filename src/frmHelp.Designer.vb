<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Me.txtHelp = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.Text = "1. Enter the first address of the range in the four boxes after Range: and the last address in the four boxes after To, or pick a previous search under Use Previous Search." & vbCrLf & vbCrLf & _
            "2. Tick the columns to list: IP Address, Phone DN, Serial Number, MAC Address, Model Number, and for some models Switch Name, Switch IP Address, Switch Port and Switch Port Speed." & vbCrLf & vbCrLf & _
            "3. Click Start Scanning. Every address of the range is pinged, and each IP phone that answers is listed. Cancel Scan stops a scan in progress." & vbCrLf & vbCrLf & _
            "4. When a scan completes the save window opens; File > Save opens it again. Choose HTML File Format or CSV File Format." & vbCrLf & vbCrLf & _
            "5. The Exit button keeps the last three searches for next time; File > Exit closes without keeping them."
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 260)
        Me.Controls.Add(Me.txtHelp)
        Me.Name = "frmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Serial Grabber Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
End Class
