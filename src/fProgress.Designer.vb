<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fProgress))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblPleaseWait = New System.Windows.Forms.Label()
        Me.lblUninstalling = New System.Windows.Forms.Label()
        Me.lblCheckingOffice = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pbCheckingOffice = New System.Windows.Forms.PictureBox()
        Me.pbUninstalling = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCheckingOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUninstalling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5000
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.Location = New System.Drawing.Point(17, 191)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(265, 13)
        Me.lblPleaseWait.TabIndex = 0
        Me.lblPleaseWait.Text = "Preparing LordaLia Office Add-in Install. Please wait..."
        '
        'lblUninstalling
        '
        Me.lblUninstalling.AutoSize = True
        Me.lblUninstalling.Location = New System.Drawing.Point(40, 249)
        Me.lblUninstalling.Name = "lblUninstalling"
        Me.lblUninstalling.Size = New System.Drawing.Size(278, 13)
        Me.lblUninstalling.TabIndex = 1
        Me.lblUninstalling.Text = "Uninstalling current version of the LordaLia Office Add-in"
        '
        'lblCheckingOffice
        '
        Me.lblCheckingOffice.AutoSize = True
        Me.lblCheckingOffice.Location = New System.Drawing.Point(40, 219)
        Me.lblCheckingOffice.Name = "lblCheckingOffice"
        Me.lblCheckingOffice.Size = New System.Drawing.Size(143, 13)
        Me.lblCheckingOffice.TabIndex = 3
        Me.lblCheckingOffice.Text = "Checking Office Applications"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = My.Resources.Resources.LordaliaLogoSharp640
        Me.PictureBox2.Location = New System.Drawing.Point(15, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(638, 166)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'pbCheckingOffice
        '
        Me.pbCheckingOffice.Image = My.Resources.Resources.DTTickBoxesWhite16
        Me.pbCheckingOffice.Location = New System.Drawing.Point(20, 218)
        Me.pbCheckingOffice.Name = "pbCheckingOffice"
        Me.pbCheckingOffice.Size = New System.Drawing.Size(16, 16)
        Me.pbCheckingOffice.TabIndex = 4
        Me.pbCheckingOffice.TabStop = False
        Me.pbCheckingOffice.Visible = False
        '
        'pbUninstalling
        '
        Me.pbUninstalling.Image = My.Resources.Resources.DTTickBoxesWhite16
        Me.pbUninstalling.Location = New System.Drawing.Point(20, 248)
        Me.pbUninstalling.Name = "pbUninstalling"
        Me.pbUninstalling.Size = New System.Drawing.Size(16, 16)
        Me.pbUninstalling.TabIndex = 2
        Me.pbUninstalling.TabStop = False
        Me.pbUninstalling.Visible = False
        '
        'fProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 279)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.pbCheckingOffice)
        Me.Controls.Add(Me.lblCheckingOffice)
        Me.Controls.Add(Me.pbUninstalling)
        Me.Controls.Add(Me.lblUninstalling)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LordaLia Office Add-in Installer"
        Me.TopMost = True
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCheckingOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUninstalling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblPleaseWait As System.Windows.Forms.Label
    Friend WithEvents lblUninstalling As System.Windows.Forms.Label
    Friend WithEvents pbUninstalling As System.Windows.Forms.PictureBox
    Friend WithEvents pbCheckingOffice As System.Windows.Forms.PictureBox
    Friend WithEvents lblCheckingOffice As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
End Class
