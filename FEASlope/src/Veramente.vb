''' <summary>
''' A Yes/No dialog. Yes blanks FileAperto, saves through SalvaFileLegame and ends the program. No
''' disposes the dialog, whose Disposed handler re-enables FEASlopeDir and brings it forward.
''' </summary>
Public Class Veramente

    Private Sub YesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YesButton.Click
        ' Blanking the path first writes an empty fourth line, so the next ApriFileLegame reads
        ' FileAperto as empty.
        FileAperto = ""
        SalvaFileLegame()

        End
    End Sub

    Private Sub NoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoButton.Click
        Me.Dispose()
    End Sub

    Private Sub Veramente_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        FEASlopeDir.Enabled = True
        FEASlopeDir.BringToFront()
    End Sub

    Private Sub Veramente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
