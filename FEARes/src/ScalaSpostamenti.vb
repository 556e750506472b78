Imports FEA_Res.ModuloGrafica
Imports FEA_Res.ModuloDati

Public Class ScalaSpostamenti

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click

        FormPrincipaleAcceso = "SI"
        Me.Visible = False

    End Sub

    Private Sub ScalaSpostamenti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ScalaText.Text = Str$(FattScalaSpost)

    End Sub

    Private Sub Accetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accetta.Click

        ' Val reads only a leading number, with a comma taken as the decimal point; text without
        ' a positive number keeps the factor and warns.
        Dim Fattore As Double = Val(Replace(Me.ScalaText.Text, ",", "."))
        If Fattore <= 0 Then MsgBox("WARNING - The scaling factor must be a positive number!", vbOKOnly) : Exit Sub
        FattScalaSpost = Fattore
    End Sub

    Private Sub ResetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetButton.Click

        ' Maximum displacement draws as Height/7.5 pixels, e.g. 600/7.5 = 80 for 0.02 gives 4000.
        FattScalaSpost = Principale.Height / 7.5 / MaxDisplacement

    End Sub
End Class
