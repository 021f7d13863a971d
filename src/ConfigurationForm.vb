Imports System.Configuration

''' <summary>
''' The configuration dialog: a labelled field for each setting, showing its current value. Save
''' writes every key into the program's .config file (the password encrypted with the installer's
''' key), and IsConfigSave tells that it did; Cancel writes nothing.
''' </summary>
Public Class ConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of this array sets the order of the fields from top to bottom and the order in
    ''' which btnSave_Click writes the keys. Each key also serves as the label text, the TextBox
    ''' name and the Fields key.
    ''' </summary>
    Private Shared ReadOnly SettingKeys() As String = {"LogFileName", "LogFilePath", "MaxLogFileSize", "UseDBPath", "ScanMode", "UseNetView", "VerboseLogging", "AdminUserName", "AdminPassword", "DomainName", "SupportedTLSProtocol", "IPRangeStart", "IPRangeEnd", "SendEmailOnError", "EmailSubject", "EmailFrom", "EmailTo", "SMTPServer", "SMTPPort", "AuditLogRecording", "IncludeWindowsUpdate"}

    ''' <summary>
    ''' The constructor fills this dictionary with one entry per key. A duplicate in SettingKeys
    ''' would make Dictionary.Add throw.
    ''' </summary>
    Friend Fields As New Dictionary(Of String, TextBox)
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnCancel As New Button

    ''' <summary>
    ''' This is true only after btnSave_Click sets OK; Cancel, Escape or the close box leave a
    ''' different result.
    ''' </summary>
    Public ReadOnly Property IsConfigSave() As Boolean
        Get
            Return Me.DialogResult = DialogResult.OK
        End Get
    End Property

    Public Sub New()
        Me.Text = VersionInfo.Product & " - Configuration"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        Dim y As Integer = 10
        For Each key As String In SettingKeys
            Dim lbl As New Label
            lbl.Text = key
            lbl.SetBounds(10, y + 3, 150, 20)
            Dim txt As New TextBox
            txt.Name = key
            txt.SetBounds(165, y, 300, 20)
            ' A key missing from appSettings gives Nothing, which shows as an empty box.
            Dim value As String = ConfigurationManager.AppSettings(key)
            If key = "AdminPassword" Then
                txt.PasswordChar = "*"c
                ' The stored password is kept encrypted and is decrypted with the same key that
                ' btnSave_Click uses to encrypt it. An empty value is shown as it is.
                If Not String.IsNullOrEmpty(value) Then value = EncryptionHelper.Decrypt(value, Installer1.VersaKey)
            End If
            txt.Text = value
            Me.Controls.Add(lbl)
            Me.Controls.Add(txt)
            Fields.Add(key, txt)
            y += 26
        Next

        btnSave.Text = "Save"
        btnSave.SetBounds(300, y + 8, 80, 28)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(385, y + 8, 80, 28)
        Me.Controls.Add(btnSave)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnSave
        Me.CancelButton = btnCancel
        ' With 21 keys, y ends at 10 + 21 × 26 = 556, so the buttons sit at 564 and the client
        ' height is 604.
        Me.ClientSize = New Size(480, y + 48)
        ' The Save button has no DialogResult of its own, so the dialog closes with OK only
        ' through this handler, after every key has been written.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        For Each key As String In SettingKeys
            Dim value As String = Fields(key).Text
            If key = "AdminPassword" Then value = EncryptionHelper.Encrypt(value, Installer1.VersaKey)
            ' If UpdateConfiguration throws, the keys after it are not written and the dialog
            ' stays open.
            versaAssetsClient.UpdateConfiguration(key, value)
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
