''' <summary>
''' Shows the shared element, point, equation and loaded-element counts as they were when the form
''' loaded; later changes appear only after the form loads again.
''' </summary>
Public Class ControlloGeneraleForm

    Private Sub ControlloGeneraleForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LabelNrElem.Text = "Number of Elements = " & Str(NrElem)
        LabelNrPunti.Text = "Number of Points = " & Str(NrPunti)
        LabelNrLiberta.Text = "Number of Fredoms = " & Str(NrEquaz)
        LabelNrCarichi.Text = "Number of Loaded Elements = " & Str(NrElemCarichi)


    End Sub

End Class
