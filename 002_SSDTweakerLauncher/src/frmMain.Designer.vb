<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmdInstall = New System.Windows.Forms.Button()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.cmdCheckForUpdate = New System.Windows.Forms.Button()
        Me.lnkHomePage = New System.Windows.Forms.LinkLabel()
        Me.lnkChangeLog = New System.Windows.Forms.LinkLabel()
        Me.lnkNews = New System.Windows.Forms.LinkLabel()
        Me.chkDesktopIcon = New System.Windows.Forms.CheckBox()
        Me.lnkBugReport = New System.Windows.Forms.LinkLabel()
        Me.lblNewsFeed = New System.Windows.Forms.Label()
        Me.cmdUninstall = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdInstall
        '
        Me.cmdInstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInstall.Location = New System.Drawing.Point(12, 12)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Size = New System.Drawing.Size(200, 53)
        Me.cmdInstall.TabIndex = 0
        Me.cmdInstall.Text = "_Install SSD Tweaker"
        Me.cmdInstall.UseVisualStyleBackColor = True
        '
        'cmdRun
        '
        Me.cmdRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRun.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRun.Location = New System.Drawing.Point(12, 113)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(200, 53)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Text = "Run SSD Tweaker Portable"
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'cmdCheckForUpdate
        '
        Me.cmdCheckForUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCheckForUpdate.Location = New System.Drawing.Point(12, 216)
        Me.cmdCheckForUpdate.Name = "cmdCheckForUpdate"
        Me.cmdCheckForUpdate.Size = New System.Drawing.Size(200, 29)
        Me.cmdCheckForUpdate.TabIndex = 2
        Me.cmdCheckForUpdate.Text = "Check for Update"
        Me.cmdCheckForUpdate.UseVisualStyleBackColor = True
        '
        'lnkHomePage
        '
        Me.lnkHomePage.AutoSize = True
        Me.lnkHomePage.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHomePage.Location = New System.Drawing.Point(327, 12)
        Me.lnkHomePage.Name = "lnkHomePage"
        Me.lnkHomePage.Size = New System.Drawing.Size(154, 19)
        Me.lnkHomePage.TabIndex = 3
        Me.lnkHomePage.TabStop = True
        Me.lnkHomePage.Text = "www.mimetro.com"
        '
        'lnkChangeLog
        '
        Me.lnkChangeLog.AutoSize = True
        Me.lnkChangeLog.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkChangeLog.Location = New System.Drawing.Point(9, 268)
        Me.lnkChangeLog.Name = "lnkChangeLog"
        Me.lnkChangeLog.Size = New System.Drawing.Size(150, 14)
        Me.lnkChangeLog.TabIndex = 4
        Me.lnkChangeLog.TabStop = True
        Me.lnkChangeLog.Text = "SSD Tweaker Change Log"
        '
        'lnkNews
        '
        Me.lnkNews.AutoSize = True
        Me.lnkNews.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNews.Location = New System.Drawing.Point(261, 46)
        Me.lnkNews.Name = "lnkNews"
        Me.lnkNews.Size = New System.Drawing.Size(119, 19)
        Me.lnkNews.TabIndex = 5
        Me.lnkNews.TabStop = True
        Me.lnkNews.Text = "News Feed Link"
        Me.lnkNews.Visible = False
        '
        'chkDesktopIcon
        '
        Me.chkDesktopIcon.AutoSize = True
        Me.chkDesktopIcon.BackColor = System.Drawing.Color.Transparent
        Me.chkDesktopIcon.Checked = True
        Me.chkDesktopIcon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesktopIcon.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesktopIcon.ForeColor = System.Drawing.Color.White
        Me.chkDesktopIcon.Location = New System.Drawing.Point(56, 71)
        Me.chkDesktopIcon.Name = "chkDesktopIcon"
        Me.chkDesktopIcon.Size = New System.Drawing.Size(108, 18)
        Me.chkDesktopIcon.TabIndex = 6
        Me.chkDesktopIcon.Text = "Desktop Icon"
        Me.chkDesktopIcon.UseVisualStyleBackColor = False
        '
        'lnkBugReport
        '
        Me.lnkBugReport.AutoSize = True
        Me.lnkBugReport.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBugReport.Location = New System.Drawing.Point(410, 267)
        Me.lnkBugReport.Name = "lnkBugReport"
        Me.lnkBugReport.Size = New System.Drawing.Size(71, 16)
        Me.lnkBugReport.TabIndex = 7
        Me.lnkBugReport.TabStop = True
        Me.lnkBugReport.Text = "Bug Report"
        '
        'lblNewsFeed
        '
        Me.lblNewsFeed.AutoSize = True
        Me.lblNewsFeed.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewsFeed.Location = New System.Drawing.Point(261, 70)
        Me.lblNewsFeed.Name = "lblNewsFeed"
        Me.lblNewsFeed.Size = New System.Drawing.Size(85, 19)
        Me.lblNewsFeed.TabIndex = 8
        Me.lblNewsFeed.Text = "News Feed"
        Me.lblNewsFeed.Visible = False
        '
        'cmdUninstall
        '
        Me.cmdUninstall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUninstall.Location = New System.Drawing.Point(12, 181)
        Me.cmdUninstall.Name = "cmdUninstall"
        Me.cmdUninstall.Size = New System.Drawing.Size(200, 29)
        Me.cmdUninstall.TabIndex = 9
        Me.cmdUninstall.Text = "Uninstall"
        Me.cmdUninstall.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(493, 296)
        Me.Controls.Add(Me.cmdUninstall)
        Me.Controls.Add(Me.lblNewsFeed)
        Me.Controls.Add(Me.lnkBugReport)
        Me.Controls.Add(Me.chkDesktopIcon)
        Me.Controls.Add(Me.lnkNews)
        Me.Controls.Add(Me.lnkChangeLog)
        Me.Controls.Add(Me.lnkHomePage)
        Me.Controls.Add(Me.cmdCheckForUpdate)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdInstall)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SSD Tweaker Launcher"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdInstall As System.Windows.Forms.Button
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents cmdCheckForUpdate As System.Windows.Forms.Button
    Friend WithEvents lnkHomePage As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkChangeLog As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNews As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDesktopIcon As System.Windows.Forms.CheckBox
    Friend WithEvents lnkBugReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNewsFeed As System.Windows.Forms.Label
    Friend WithEvents cmdUninstall As System.Windows.Forms.Button

End Class
