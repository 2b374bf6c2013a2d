<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowser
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowser))
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.btnBack = New System.Windows.Forms.ToolStripButton
        Me.btnForward = New System.Windows.Forms.ToolStripButton
        Me.btnStop = New System.Windows.Forms.ToolStripButton
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.btnFavorites = New System.Windows.Forms.ToolStripDropDownButton
        Me.cboAddress = New System.Windows.Forms.ToolStripComboBox
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.btnOptions = New System.Windows.Forms.ToolStripButton
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.StatusBar = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pgrsLoading = New System.Windows.Forms.ToolStripProgressBar
        Me.Browser = New AxSHDocVw.AxWebBrowser
        Me.tmrHideInfoBar = New System.Windows.Forms.Timer(Me.components)
        Me.lblInfoBar = New System.Windows.Forms.Label
        Me.pnlInfoBar = New System.Windows.Forms.Panel
        Me.picInfoBar = New System.Windows.Forms.PictureBox
        Me.Toolbar.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        CType(Me.Browser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInfoBar.SuspendLayout()
        CType(Me.picInfoBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Toolbar
        '
        Me.Toolbar.BackColor = System.Drawing.SystemColors.Control
        Me.Toolbar.CanOverflow = False
        Me.Toolbar.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBack, Me.btnForward, Me.btnStop, Me.btnRefresh, Me.ToolStripSeparator1, Me.btnHome, Me.btnFavorites, Me.cboAddress, Me.btnPrint, Me.btnOptions, Me.btnExit})
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.Padding = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Toolbar.Size = New System.Drawing.Size(751, 38)
        Me.Toolbar.Stretch = True
        Me.Toolbar.TabIndex = 0
        Me.Toolbar.Text = "Toolbar"
        '
        'btnBack
        '
        Me.btnBack.Image = My.Resources.Resources.IMG_BACK
        Me.btnBack.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBack.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Padding = New System.Windows.Forms.Padding(2)
        Me.btnBack.Size = New System.Drawing.Size(69, 32)
        Me.btnBack.Text = "Back"
        '
        'btnForward
        '
        Me.btnForward.Image = My.Resources.Resources.IMG_FORWARD
        Me.btnForward.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnForward.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Padding = New System.Windows.Forms.Padding(2)
        Me.btnForward.Size = New System.Drawing.Size(92, 32)
        Me.btnForward.Text = "Forward"
        '
        'btnStop
        '
        Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStop.Image = My.Resources.Resources.IMG_STOP
        Me.btnStop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStop.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Padding = New System.Windows.Forms.Padding(2)
        Me.btnStop.Size = New System.Drawing.Size(32, 32)
        Me.btnStop.Text = "Stop"
        Me.btnStop.ToolTipText = "Stop (Esc)"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Resources.IMG_REFRESH
        Me.btnRefresh.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Padding = New System.Windows.Forms.Padding(2)
        Me.btnRefresh.Size = New System.Drawing.Size(32, 32)
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.ToolTipText = "Refresh (F5)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 32)
        '
        'btnHome
        '
        Me.btnHome.Image = My.Resources.Resources.IMG_HOME
        Me.btnHome.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Padding = New System.Windows.Forms.Padding(2)
        Me.btnHome.Size = New System.Drawing.Size(73, 32)
        Me.btnHome.Text = "Home"
        '
        'btnFavorites
        '
        Me.btnFavorites.Image = My.Resources.Resources.IMG_FAVORITES
        Me.btnFavorites.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFavorites.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFavorites.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnFavorites.Name = "btnFavorites"
        Me.btnFavorites.Padding = New System.Windows.Forms.Padding(2)
        Me.btnFavorites.Size = New System.Drawing.Size(105, 32)
        Me.btnFavorites.Text = "Favorites"
        '
        'cboAddress
        '
        Me.cboAddress.AutoSize = False
        Me.cboAddress.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboAddress.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.Size = New System.Drawing.Size(100, 26)
        Me.cboAddress.Sorted = True
        '
        'btnPrint
        '
        Me.btnPrint.Image = My.Resources.Resources.IMG_PRINT
        Me.btnPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Padding = New System.Windows.Forms.Padding(2)
        Me.btnPrint.Size = New System.Drawing.Size(69, 32)
        Me.btnPrint.Text = "Print"
        '
        'btnOptions
        '
        Me.btnOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOptions.Image = My.Resources.Resources.IMG_OPTIONS
        Me.btnOptions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptions.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Padding = New System.Windows.Forms.Padding(2)
        Me.btnOptions.Size = New System.Drawing.Size(32, 32)
        Me.btnOptions.Text = "Options"
        '
        'btnExit
        '
        Me.btnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExit.Image = My.Resources.Resources.IMG_EXIT
        Me.btnExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Padding = New System.Windows.Forms.Padding(2)
        Me.btnExit.Size = New System.Drawing.Size(32, 32)
        Me.btnExit.Text = "Exit"
        '
        'StatusBar
        '
        Me.StatusBar.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBar.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pgrsLoading})
        Me.StatusBar.Location = New System.Drawing.Point(0, 368)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusBar.Size = New System.Drawing.Size(751, 23)
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.Text = "Status Bar"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.lblStatus.Size = New System.Drawing.Size(598, 18)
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
        Me.Browser.Location = New System.Drawing.Point(0, 63)
        Me.Browser.OcxState = CType(resources.GetObject("Browser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Browser.Size = New System.Drawing.Size(751, 305)
        Me.Browser.TabIndex = 1
        '
        'tmrHideInfoBar
        '
        Me.tmrHideInfoBar.Interval = 5000
        '
        'lblInfoBar
        '
        Me.lblInfoBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoBar.AutoEllipsis = True
        Me.lblInfoBar.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoBar.Location = New System.Drawing.Point(38, 4)
        Me.lblInfoBar.Name = "lblInfoBar"
        Me.lblInfoBar.Size = New System.Drawing.Size(701, 17)
        Me.lblInfoBar.TabIndex = 5
        Me.lblInfoBar.Text = "Little Explorer blocked '%' because is is not in the allowed sites list."
        '
        'pnlInfoBar
        '
        Me.pnlInfoBar.BackColor = System.Drawing.SystemColors.Info
        Me.pnlInfoBar.Controls.Add(Me.picInfoBar)
        Me.pnlInfoBar.Controls.Add(Me.lblInfoBar)
        Me.pnlInfoBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInfoBar.ForeColor = System.Drawing.SystemColors.InfoText
        Me.pnlInfoBar.Location = New System.Drawing.Point(0, 38)
        Me.pnlInfoBar.Name = "pnlInfoBar"
        Me.pnlInfoBar.Size = New System.Drawing.Size(751, 25)
        Me.pnlInfoBar.TabIndex = 6
        Me.pnlInfoBar.Visible = False
        '
        'picInfoBar
        '
        Me.picInfoBar.Image = My.Resources.Resources.IMG_BLOCKED
        Me.picInfoBar.Location = New System.Drawing.Point(13, 4)
        Me.picInfoBar.Name = "picInfoBar"
        Me.picInfoBar.Size = New System.Drawing.Size(19, 16)
        Me.picInfoBar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInfoBar.TabIndex = 6
        Me.picInfoBar.TabStop = False
        '
        'frmBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(751, 391)
        Me.Controls.Add(Me.Browser)
        Me.Controls.Add(Me.pnlInfoBar)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = My.Resources.Resources.ICO_APP
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(734, 307)
        Me.Name = "frmBrowser"
        Me.Text = "Little Explorer"
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        CType(Me.Browser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInfoBar.ResumeLayout(False)
        CType(Me.picInfoBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents btnBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFavorites As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Browser As AxSHDocVw.AxWebBrowser
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pgrsLoading As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents cboAddress As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrHideInfoBar As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblInfoBar As System.Windows.Forms.Label
    Friend WithEvents pnlInfoBar As System.Windows.Forms.Panel
    Friend WithEvents picInfoBar As System.Windows.Forms.PictureBox
End Class
