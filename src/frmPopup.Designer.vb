<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopup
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopup))
        Me.pnlInfoBar = New System.Windows.Forms.Panel
        Me.picInfoBar = New System.Windows.Forms.PictureBox
        Me.lblInfoBar = New System.Windows.Forms.Label
        Me.tmrHideInfoBar = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pgrsLoading = New System.Windows.Forms.ToolStripProgressBar
        Me.Browser = New AxSHDocVw.AxWebBrowser
        Me.pnlInfoBar.SuspendLayout()
        CType(Me.picInfoBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBar.SuspendLayout()
        CType(Me.Browser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlInfoBar
        '
        Me.pnlInfoBar.BackColor = System.Drawing.SystemColors.Info
        Me.pnlInfoBar.Controls.Add(Me.picInfoBar)
        Me.pnlInfoBar.Controls.Add(Me.lblInfoBar)
        Me.pnlInfoBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfoBar.ForeColor = System.Drawing.SystemColors.InfoText
        Me.pnlInfoBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfoBar.Name = "pnlInfoBar"
        Me.pnlInfoBar.Size = New System.Drawing.Size(292, 25)
        Me.pnlInfoBar.TabIndex = 7
        Me.pnlInfoBar.Visible = False
        '
        'picInfoBar
        '
        Me.picInfoBar.Image = Global.LittleExplorer.My.Resources.Resources.IMG_BLOCKED
        Me.picInfoBar.Location = New System.Drawing.Point(13, 4)
        Me.picInfoBar.Name = "picInfoBar"
        Me.picInfoBar.Size = New System.Drawing.Size(19, 16)
        Me.picInfoBar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInfoBar.TabIndex = 6
        Me.picInfoBar.TabStop = False
        '
        'lblInfoBar
        '
        Me.lblInfoBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoBar.AutoEllipsis = True
        Me.lblInfoBar.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoBar.Location = New System.Drawing.Point(38, 4)
        Me.lblInfoBar.Name = "lblInfoBar"
        Me.lblInfoBar.Size = New System.Drawing.Size(242, 17)
        Me.lblInfoBar.TabIndex = 5
        Me.lblInfoBar.Text = "Little Explorer blocked '%' because is is not in the allowed sites list."
        '
        'tmrHideInfoBar
        '
        Me.tmrHideInfoBar.Interval = 5000
        '
        'StatusBar
        '
        Me.StatusBar.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pgrsLoading})
        Me.StatusBar.Location = New System.Drawing.Point(0, 243)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusBar.Size = New System.Drawing.Size(292, 23)
        Me.StatusBar.TabIndex = 8
        Me.StatusBar.Text = "Status Bar"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lblStatus.Size = New System.Drawing.Size(170, 18)
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "Done"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgrsLoading
        '
        Me.pgrsLoading.Name = "pgrsLoading"
        Me.pgrsLoading.Size = New System.Drawing.Size(100, 17)
        '
        'Browser
        '
        Me.Browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Browser.Enabled = True
        Me.Browser.Location = New System.Drawing.Point(0, 25)
        Me.Browser.OcxState = CType(resources.GetObject("Browser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Browser.Size = New System.Drawing.Size(292, 218)
        Me.Browser.TabIndex = 9
        '
        'frmPopup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Browser)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.pnlInfoBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPopup"
        Me.Text = "Little Explorer"
        Me.pnlInfoBar.ResumeLayout(False)
        CType(Me.picInfoBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        CType(Me.Browser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlInfoBar As System.Windows.Forms.Panel
    Friend WithEvents picInfoBar As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfoBar As System.Windows.Forms.Label
    Friend WithEvents tmrHideInfoBar As System.Windows.Forms.Timer
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pgrsLoading As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Browser As AxSHDocVw.AxWebBrowser
End Class
