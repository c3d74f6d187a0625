<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ARO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ARO))
        Me.tvprograms = New System.Windows.Forms.TreeView()
        Me.ilprograms = New System.Windows.Forms.ImageList()
        Me.CookieWorker = New System.ComponentModel.BackgroundWorker()
        Me.ProgramsWorker = New System.ComponentModel.BackgroundWorker()
        Me.EmptyCM = New System.Windows.Forms.ContextMenuStrip()
        Me.RemoveCM = New System.Windows.Forms.ContextMenuStrip()
        Me.mnuremoveall = New System.Windows.Forms.ToolStripMenuItem()
        Me.MusicWorker = New System.ComponentModel.BackgroundWorker()
        Me.DocumentsWorker = New System.ComponentModel.BackgroundWorker()
        Me.MusicCM = New System.Windows.Forms.ContextMenuStrip()
        Me.mnuplayall = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemWorker = New System.ComponentModel.BackgroundWorker()
        Me.btnlist = New System.Windows.Forms.Button()
        Me.cbaro = New System.Windows.Forms.ComboBox()
        Me.cblocation = New System.Windows.Forms.ComboBox()
        Me.cbextension = New System.Windows.Forms.ComboBox()
        Me.txtsong = New System.Windows.Forms.TextBox()
        Me.mediaplayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.RemoveCM.SuspendLayout()
        Me.MusicCM.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvprograms
        '
        Me.tvprograms.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvprograms.HotTracking = True
        Me.tvprograms.Location = New System.Drawing.Point(0, 0)
        Me.tvprograms.Name = "tvprograms"
        Me.tvprograms.ShowLines = False
        Me.tvprograms.ShowPlusMinus = False
        Me.tvprograms.ShowRootLines = False
        Me.tvprograms.Size = New System.Drawing.Size(639, 382)
        Me.tvprograms.TabIndex = 0
        '
        'ilprograms
        '
        Me.ilprograms.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilprograms.ImageSize = New System.Drawing.Size(20, 20)
        Me.ilprograms.TransparentColor = System.Drawing.Color.Transparent
        '
        'CookieWorker
        '
        Me.CookieWorker.WorkerReportsProgress = True
        '
        'ProgramsWorker
        '
        Me.ProgramsWorker.WorkerReportsProgress = True
        '
        'EmptyCM
        '
        Me.EmptyCM.Name = "EmptyCM"
        Me.EmptyCM.Size = New System.Drawing.Size(61, 4)
        '
        'RemoveCM
        '
        Me.RemoveCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuremoveall})
        Me.RemoveCM.Name = "RemoveCM"
        Me.RemoveCM.Size = New System.Drawing.Size(135, 26)
        '
        'mnuremoveall
        '
        Me.mnuremoveall.Enabled = False
        Me.mnuremoveall.Name = "mnuremoveall"
        Me.mnuremoveall.Size = New System.Drawing.Size(134, 22)
        Me.mnuremoveall.Text = "Remove All"
        '
        'MusicWorker
        '
        Me.MusicWorker.WorkerReportsProgress = True
        '
        'DocumentsWorker
        '
        Me.DocumentsWorker.WorkerReportsProgress = True
        '
        'MusicCM
        '
        Me.MusicCM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuplayall})
        Me.MusicCM.Name = "MusicCM"
        Me.MusicCM.Size = New System.Drawing.Size(114, 26)
        '
        'mnuplayall
        '
        Me.mnuplayall.Enabled = False
        Me.mnuplayall.Name = "mnuplayall"
        Me.mnuplayall.Size = New System.Drawing.Size(113, 22)
        Me.mnuplayall.Text = "Play All"
        '
        'SystemWorker
        '
        Me.SystemWorker.WorkerReportsProgress = True
        '
        'btnlist
        '
        Me.btnlist.Enabled = False
        Me.btnlist.Location = New System.Drawing.Point(12, 388)
        Me.btnlist.Name = "btnlist"
        Me.btnlist.Size = New System.Drawing.Size(105, 23)
        Me.btnlist.TabIndex = 4
        Me.btnlist.Text = "Get List --->"
        Me.btnlist.UseVisualStyleBackColor = True
        '
        'cbaro
        '
        Me.cbaro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbaro.FormattingEnabled = True
        Me.cbaro.Items.AddRange(New Object() {"Add Programs", "Remove Programs", "Open Programs"})
        Me.cbaro.Location = New System.Drawing.Point(148, 390)
        Me.cbaro.Name = "cbaro"
        Me.cbaro.Size = New System.Drawing.Size(155, 21)
        Me.cbaro.TabIndex = 5
        '
        'cblocation
        '
        Me.cblocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cblocation.Enabled = False
        Me.cblocation.FormattingEnabled = True
        Me.cblocation.Items.AddRange(New Object() {"Cookies", "Music", "Program Files", "Documents", "Windows"})
        Me.cblocation.Location = New System.Drawing.Point(353, 390)
        Me.cblocation.Name = "cblocation"
        Me.cblocation.Size = New System.Drawing.Size(143, 21)
        Me.cblocation.TabIndex = 6
        '
        'cbextension
        '
        Me.cbextension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbextension.Enabled = False
        Me.cbextension.FormattingEnabled = True
        Me.cbextension.Items.AddRange(New Object() {"All Types", "avi", "bmp", "dll", "exe", "iso", "jar", "jpg", "mp3", "msi", "pdf", "png", "rar", "txt", "wav", "wma", "zip"})
        Me.cbextension.Location = New System.Drawing.Point(532, 390)
        Me.cbextension.Name = "cbextension"
        Me.cbextension.Size = New System.Drawing.Size(95, 21)
        Me.cbextension.Sorted = True
        Me.cbextension.TabIndex = 7
        '
        'txtsong
        '
        Me.txtsong.Location = New System.Drawing.Point(235, 439)
        Me.txtsong.Name = "txtsong"
        Me.txtsong.ReadOnly = True
        Me.txtsong.Size = New System.Drawing.Size(301, 20)
        Me.txtsong.TabIndex = 9
        Me.txtsong.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtsong.Visible = False
        '
        'mediaplayer
        '
        Me.mediaplayer.Enabled = True
        Me.mediaplayer.Location = New System.Drawing.Point(12, 427)
        Me.mediaplayer.Name = "mediaplayer"
        Me.mediaplayer.OcxState = CType(resources.GetObject("mediaplayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mediaplayer.Size = New System.Drawing.Size(217, 45)
        Me.mediaplayer.TabIndex = 8
        Me.mediaplayer.Visible = False
        '
        'ARO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 423)
        Me.Controls.Add(Me.tvprograms)
        Me.Controls.Add(Me.btnlist)
        Me.Controls.Add(Me.mediaplayer)
        Me.Controls.Add(Me.txtsong)
        Me.Controls.Add(Me.cbextension)
        Me.Controls.Add(Me.cbaro)
        Me.Controls.Add(Me.cblocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ARO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Application ARO - Add/Remove/Open"
        Me.RemoveCM.ResumeLayout(False)
        Me.MusicCM.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvprograms As System.Windows.Forms.TreeView
    Friend WithEvents CookieWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgramsWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents EmptyCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuremoveall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MusicWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents DocumentsWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents MusicCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SystemWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnlist As System.Windows.Forms.Button
    Friend WithEvents cbaro As System.Windows.Forms.ComboBox
    Friend WithEvents cblocation As System.Windows.Forms.ComboBox
    Friend WithEvents cbextension As System.Windows.Forms.ComboBox
    Friend WithEvents ilprograms As System.Windows.Forms.ImageList
    Friend WithEvents mediaplayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents txtsong As System.Windows.Forms.TextBox
    Friend WithEvents mnuplayall As System.Windows.Forms.ToolStripMenuItem

End Class
