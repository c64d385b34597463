Public Class WH_Lizenz

    ' The system code is what the user passes on to receive a licence code.
    Private Sub WH_Lizenz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtSystem.Text = WH_System.SystemCode()
    End Sub

    ''' <summary>
    ''' A code that passes is stored as LizenzID, which SetzeForm reads at the next start. A code
    ''' that fails is not stored.
    ''' </summary>
    Private Sub btnPrüfen_Click(sender As Object, e As EventArgs) Handles btnPrüfen.Click
        If WH_System.PrüfeLizenz(txtLizenz.Text) Then
            SEKantenSet.regApp.SetValue("LizenzID", txtLizenz.Text)
            MessageBox.Show("Die Lizenz wurde gespeichert und gilt ab dem nächsten Start.", "LIZENZ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("ACHTUNG: der Lizenzcode ist ungültig!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnSchließen_Click(sender As Object, e As EventArgs) Handles btnSchließen.Click
        Me.Close()
    End Sub

End Class
