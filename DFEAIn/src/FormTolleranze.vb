Public Class FormTolleranze

    Private Sub FormTolleranze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'carica il valore corrente assegnato a TOL
        ' Str always writes a period decimal point, which is what Val reads back.
        TolTextBox.Text = Str(TOL)
    End Sub

    Private Sub AccettaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccettaButton.Click
        'assegna il nuovo valore inserito a TOL, e rimette a posto il FEA input, chiudendo questa
        ' Non-numeric text makes Val return 0, so TOL becomes 0.
        TOL = Val(TolTextBox.Text)

        Me.Dispose()
        FEAInput.BringToFront()
        FEAInput.Select()
    End Sub
End Class
