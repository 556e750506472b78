''' <summary>
''' Collects X and Y coordinates and appends them as a new point, rejecting a point that matches an
''' existing one with a beep. Before appending, any coordinate beyond the current slope bounds
''' widens those bounds and zooms to fit. The main input form is then refreshed and the count label
''' updated. Closing only hides this form and re-enables the main form.
''' </summary>
Public Class AddPointForm

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Visible = False

        FEAInput.Enabled = True
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        ModGrafica.VisNodi = "SI"
        Dim VXPU As Single
        Dim VYPU As Single
        VXPU = Val(XBox.Text) 'metti zoom a tutto se il punto è fuori dai limiti iniziali
        VYPU = Val(YBox.Text)
        'lasciato nel caso si vogliano mettere punti con gli stessi coordinate:
        'per sovrapporli se no oggi (6/4/02) i leader control dei punti sovrapposti sono di difficile attacco
        For I As Integer = 1 To NrPunti
            ' A point equal to an existing one in both coordinates skips the bounds update and the
            ' append, jumping straight to reselecting the X box.
            If XP(I) = Val(XBox.Text) And YP(I) = Val(YBox.Text) Then
                Beep()
                GoTo Elseiftutti
            End If
        Next
        ModGrafica.ZOOMS = "DinamicTutto"
        ' Each bound is checked on its own, so a point above XMaxPendio and below YMinPendio calls
        ' ZoomTutto twice.
        If VXPU > XMaxPendio Then
            XMaxPendio = VXPU
            ModVisual.ZoomTutto()
        End If
        If VXPU < XMinPendio Then
            XMinPendio = VXPU
            ModVisual.ZoomTutto()
        End If
        If VYPU > YMaxPendio Then
            YMaxPendio = VYPU
            ModVisual.ZoomTutto()
        End If
        If VYPU < YMinPendio Then
            YMinPendio = VYPU
            ModVisual.ZoomTutto()
        End If
        Call ModGriglia.AggiungiPunti(NrPunti + 1, VXPU, VYPU)
        Call FEAInput.Select()
        Call FEAInput.Refresh()
        Me.BringToFront()
        NrPuntiLabel.Text = "Nr of Points = " & Str(NrPunti)
Elseiftutti:
        XBox.Select()
        XBox.SelectAll()

    End Sub

    Private Sub AddPointForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FEAInput.Enabled = True
    End Sub

    Private Sub AddPointForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If NrPunti <> 0 Then
            NrPuntiLabel.Text = "Nr of Points = " & Str(NrPunti)
        End If
    End Sub

    Private Sub CloseButton_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Disposed
        ' ReDim without Preserve clears every mark and sizes the array one past the point count.
        ReDim ElSegnato(NrPunti + 1)
    End Sub

End Class
