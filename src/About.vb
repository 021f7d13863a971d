''' <summary>
''' The about box: the assembly's title, version, copyright, company and description.
''' </summary>
Public Class About
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The loop in the constructor stacks the five labels in the order they are declared. Each
    ''' label is 22 pixels high, and each sits 26 pixels below the one before it.
    ''' </summary>
    Friend WithEvents lblTitle As New Label
    Friend WithEvents lblVersion As New Label
    Friend WithEvents lblCopyright As New Label
    Friend WithEvents lblCompany As New Label
    Friend WithEvents lblDescription As New Label
    Friend WithEvents btnOK As New Button

    Public Sub New()
        Me.Text = "About " & VersionInfo.Title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(380, 190)

        lblTitle.Text = VersionInfo.Title
        lblVersion.Text = "Version " & VersionInfo.Version
        lblCopyright.Text = VersionInfo.Copyright
        lblCompany.Text = VersionInfo.Company
        lblDescription.Text = VersionInfo.Description
        ' Label tops run 12, 38, 64, 90 and 116, so the last label ends at 138, above the OK
        ' button at 150.
        Dim y As Integer = 12
        For Each lbl As Label In New Label() {lblTitle, lblVersion, lblCopyright, lblCompany, lblDescription}
            lbl.SetBounds(12, y, 356, 22)
            Me.Controls.Add(lbl)
            y += 26
        Next

        btnOK.Text = "OK"
        ' Because the button has a DialogResult, a click closes the form and returns OK from
        ' ShowDialog without any Click handler.
        btnOK.DialogResult = DialogResult.OK
        btnOK.SetBounds(288, 150, 80, 28)
        Me.Controls.Add(btnOK)
        Me.AcceptButton = btnOK
    End Sub

End Class
