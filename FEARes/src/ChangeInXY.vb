''' <summary>
''' Side panel opened by a double-click on Principale: the node PuntoEvidente, its coordinates and
''' its displacement in the phase shown. The values are read again each time the panel is shown.
''' </summary>
Public Class ChangeInXY

    Private Sub ChangeInXY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Beside the main window, so the drawing and its results panel stay in view.
        Me.Top = Principale.Top
        Me.Left = Principale.Left + Principale.Width
        ' A double-click while the panel is open shows the node just picked.
        AddHandler Principale.DoubleClick, AddressOf ChangeInXY_VisibleChanged

    End Sub

    Private Sub ChangeInXY_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim DX, DY As Single

        If Me.Visible = False Then Exit Sub
        ' Phase 1 is held in X0/Y0, later phases in XCOR/YCOR, as Paint draws them.
        If FaseLavoro >= 2 Then
            DX = XCOR(PuntoEvidente)
            DY = YCOR(PuntoEvidente)
        Else
            DX = X0(PuntoEvidente)
            DY = Y0(PuntoEvidente)
        End If
        LabelPunto.Text = "Node Nr. " & Str(PuntoEvidente) & "   Phase " & Str(FaseLavoro)
        LabelCoordinate.Text = "X = " & Str(XP(PuntoEvidente)) & "   Y = " & Str(YP(PuntoEvidente))
        LabelSpostamento.Text = "Displ. X = " & Str(DX) & "   Y = " & Str(DY)

    End Sub
End Class
