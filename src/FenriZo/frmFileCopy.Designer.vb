<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileCopy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents proDateien As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDateien As System.Windows.Forms.Label
    Friend WithEvents lblHinweis As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.proDateien = New System.Windows.Forms.ProgressBar
        Me.lblDateien = New System.Windows.Forms.Label
        Me.lblHinweis = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblHinweis
        '
        Me.lblHinweis.Location = New System.Drawing.Point(12, 12)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(416, 20)
        Me.lblHinweis.TabIndex = 0
        Me.lblHinweis.Text = "Die Daten werden in den Datenpfad übernommen, bitte warten."
        '
        'proDateien
        '
        Me.proDateien.Location = New System.Drawing.Point(12, 40)
        Me.proDateien.Name = "proDateien"
        Me.proDateien.Size = New System.Drawing.Size(416, 23)
        Me.proDateien.TabIndex = 1
        '
        'lblDateien
        '
        Me.lblDateien.Location = New System.Drawing.Point(12, 72)
        Me.lblDateien.Name = "lblDateien"
        Me.lblDateien.Size = New System.Drawing.Size(416, 20)
        Me.lblDateien.TabIndex = 2
        '
        'frmFileCopy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 104)
        Me.Controls.Add(Me.lblDateien)
        Me.Controls.Add(Me.proDateien)
        Me.Controls.Add(Me.lblHinweis)
        Me.Name = "frmFileCopy"
        Me.Text = "Datenimport"
        Me.ResumeLayout(False)

    End Sub
End Class
