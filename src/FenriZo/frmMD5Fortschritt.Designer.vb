<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMD5Fortschritt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblNachrichten As System.Windows.Forms.Label
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNachrichten = New System.Windows.Forms.Label
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.SuspendLayout()
        '
        'lblNachrichten
        '
        Me.lblNachrichten.Location = New System.Drawing.Point(12, 12)
        Me.lblNachrichten.Name = "lblNachrichten"
        Me.lblNachrichten.Size = New System.Drawing.Size(456, 23)
        Me.lblNachrichten.TabIndex = 0
        Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(12, 41)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(456, 23)
        Me.pgbDetail.TabIndex = 1
        '
        'frmMD5Fortschritt
        '
        Me.ClientSize = New System.Drawing.Size(480, 76)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNachrichten)
        Me.Controls.Add(Me.pgbDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmMD5Fortschritt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lokale Dateien werden überprüft"
        Me.ResumeLayout(False)

    End Sub
End Class
