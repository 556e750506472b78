''' <summary>
''' A form whose close button only hides it, without disposing it.
''' </summary>
Public Class ForzeForm

    Private Sub ButtonChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChiudi.Click
        Me.Visible = False
    End Sub
End Class
