''' <summary>
''' A form whose Load event handler runs no statements.
''' </summary>
Public Class RefColori
    Private Sub RefColori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
