Imports System.Configuration

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class versaAssetsClient
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ConfigureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutNorleVanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Builds the window, then reads each setting of the .config file into the field that it
    ''' names. The password is stored encrypted with the installer's key.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Dim settings As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        strLogFile = settings("LogFileName")
        strLogFilePath = settings("LogFilePath")
        intMaxLogFileSize = Val(settings("MaxLogFileSize"))
        blnUseDBPath = Val(settings("UseDBPath")) <> 0
        strScanMode = settings("ScanMode")
        UseNetView = Val(settings("UseNetView")) <> 0
        blnVerboseLogging = Val(settings("VerboseLogging")) <> 0
        AdminUsername = settings("AdminUserName")
        If Not String.IsNullOrEmpty(settings("AdminPassword")) Then Password = EncryptionHelper.Decrypt(settings("AdminPassword"), Installer1.VersaKey)
        Domain = settings("DomainName")
        strSupportedTLSProtocol = settings("SupportedTLSProtocol")
        IPRangeStart = settings("IPRangeStart")
        IPRangeEnd = settings("IPRangeEnd")
        IPRangeList = New ArrayList
        IPRangeSpecified = Not String.IsNullOrEmpty(IPRangeStart) AndAlso Not String.IsNullOrEmpty(IPRangeEnd)
        blnSendEmailOnError = Val(settings("SendEmailOnError")) <> 0
        strEmailSubject = settings("EmailSubject")
        strEmailFrom = settings("EmailFrom")
        strEmailTo = settings("EmailTo")
        strSMTPServer = settings("SMTPServer")
        intSMTPPort = Val(settings("SMTPPort"))
        intAuditLogRecording = Val(settings("AuditLogRecording"))
        blnIncludeWindowsUpdate = Val(settings("IncludeWindowsUpdate")) <> 0
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ConfigureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Configure")
        Me.OpenLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Open Log")
        Me.AboutNorleVanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("About norleVan")
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Exit")
        Me.btnStart = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtEventLog = New System.Windows.Forms.TextBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigureToolStripMenuItem, Me.OpenLogToolStripMenuItem, Me.AboutNorleVanToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 24)
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(12, 34)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(90, 26)
        Me.btnStart.Text = "Start"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(112, 36)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(500, 22)
        '
        'txtEventLog
        '
        Me.txtEventLog.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtEventLog.Location = New System.Drawing.Point(12, 70)
        Me.txtEventLog.Multiline = True
        Me.txtEventLog.Name = "txtEventLog"
        Me.txtEventLog.ReadOnly = True
        Me.txtEventLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEventLog.Size = New System.Drawing.Size(600, 360)
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = System.Drawing.SystemIcons.Application
        Me.NotifyIcon1.Text = "norleVan"
        '
        'versaAssetsClient
        '
        Me.ClientSize = New System.Drawing.Size(624, 442)
        Me.Controls.Add(Me.txtEventLog)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "versaAssetsClient"
        Me.Text = "norleVan"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        AddHandler Me.Load, AddressOf versaAssetsClientForm_Load
        AddHandler Me.Resize, AddressOf versaAssetsClientForm_Resize
        AddHandler Me.btnStart.Click, AddressOf btnStart_Click
        AddHandler Me.NotifyIcon1.MouseClick, AddressOf NotifyIcon1_MouseClick
        AddHandler Me.ConfigureToolStripMenuItem.Click, AddressOf ConfigureToolStripMenuItem_Click
        AddHandler Me.OpenLogToolStripMenuItem.Click, AddressOf OpenLogToolStripMenuItem_Click
        AddHandler Me.AboutNorleVanToolStripMenuItem.Click, AddressOf AboutNorleVanToolStripMenuItem_Click
        AddHandler Me.ExitToolStripMenuItem.Click, AddressOf ExitToolStripMenuItem_Click
    End Sub

End Class
