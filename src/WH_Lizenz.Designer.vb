<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WH_Lizenz
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSystem = New System.Windows.Forms.Label()
        Me.txtSystem = New System.Windows.Forms.TextBox()
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.txtLizenz = New System.Windows.Forms.TextBox()
        Me.btnPrüfen = New System.Windows.Forms.Button()
        Me.btnSchließen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSystem
        '
        Me.lblSystem.AutoSize = True
        Me.lblSystem.Location = New System.Drawing.Point(12, 12)
        Me.lblSystem.Name = "lblSystem"
        Me.lblSystem.Text = "Systemcode (bitte an den Softwarehersteller senden):"
        '
        'txtSystem
        '
        Me.txtSystem.Location = New System.Drawing.Point(12, 32)
        Me.txtSystem.Name = "txtSystem"
        Me.txtSystem.ReadOnly = True
        Me.txtSystem.Size = New System.Drawing.Size(560, 22)
        Me.txtSystem.TabIndex = 0
        '
        'lblLizenz
        '
        Me.lblLizenz.AutoSize = True
        Me.lblLizenz.Location = New System.Drawing.Point(12, 66)
        Me.lblLizenz.Name = "lblLizenz"
        Me.lblLizenz.Text = "Lizenzcode:"
        '
        'txtLizenz
        '
        Me.txtLizenz.Location = New System.Drawing.Point(12, 86)
        Me.txtLizenz.Name = "txtLizenz"
        Me.txtLizenz.Size = New System.Drawing.Size(560, 22)
        Me.txtLizenz.TabIndex = 1
        '
        'btnPrüfen
        '
        Me.btnPrüfen.Location = New System.Drawing.Point(332, 122)
        Me.btnPrüfen.Name = "btnPrüfen"
        Me.btnPrüfen.Size = New System.Drawing.Size(116, 30)
        Me.btnPrüfen.TabIndex = 2
        Me.btnPrüfen.Text = "Lizenz prüfen"
        '
        'btnSchließen
        '
        Me.btnSchließen.Location = New System.Drawing.Point(456, 122)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(116, 30)
        Me.btnSchließen.TabIndex = 3
        Me.btnSchließen.Text = "Schließen"
        '
        'WH_Lizenz
        '
        Me.AcceptButton = Me.btnPrüfen
        Me.CancelButton = Me.btnSchließen
        Me.ClientSize = New System.Drawing.Size(584, 164)
        Me.Controls.Add(Me.lblSystem)
        Me.Controls.Add(Me.txtSystem)
        Me.Controls.Add(Me.lblLizenz)
        Me.Controls.Add(Me.txtLizenz)
        Me.Controls.Add(Me.btnPrüfen)
        Me.Controls.Add(Me.btnSchließen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WH_Lizenz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SEKanten - Lizenz"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSystem As Label
    Friend WithEvents txtSystem As TextBox
    Friend WithEvents lblLizenz As Label
    Friend WithEvents txtLizenz As TextBox
    Friend WithEvents btnPrüfen As Button
    Friend WithEvents btnSchließen As Button
End Class
