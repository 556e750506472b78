''' <summary>
''' A panel of constraint buttons that drives point picking on PianoVirtualeZoom through shared
''' module-level state. Each of the four constraint buttons sets LavoroMouse to its constraint kind,
''' ZOOMS to "VINCOLI" and ModoMouse to "SelPunto", then raises and focuses the zoom surface so a
''' point can be picked. Accept bumps NumeroSalva, calls SalvataggioGrid(1) and
''' DisponiOperazioneZoom, resets the modes and hides this form. Close resets the same modes and
''' disposes this form and AddForm. Disposing this form also disposes its Accept button, whose
''' Disposed handler disposes the zoom surface.
''' </summary>
Public Class VincoliForm

    Private Sub AccettaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccettaButton.Click
        ' NumeroSalva is raised before SalvataggioGrid(1) runs, so that call already sees the new
        ' count.
        NumeroSalva = NumeroSalva + 1
        Call SalvataggioGrid(1)
        Call DisponiOperazioneZoom()
        ' These resets undo the modes set by the constraint buttons, so the zoom surface is no
        ' longer in "VINCOLI" picking.
        ZOOMS = "Principale"
        LavoroMouse = ""
        Me.Visible = False
        PianoVirtualeZoom.Dispose()
        FEAInput.Select()
    End Sub


    Private Sub BloccaXButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BloccaXButton.Click
        ' This string must match the value tested in CloseButton_GotFocus, so that focus returns
        ' to this button.
        LavoroMouse = "VincoloX"
        ZOOMS = "VINCOLI"
        ModoMouse = "SelPunto"
        FEAInput.BringToFront()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub VincoliForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

    End Sub

    Private Sub VincoliForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        VisVincoli = "SI"

    End Sub

    Private Sub BloccaYButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BloccaYButton.Click
        LavoroMouse = "VincoloY"
        ZOOMS = "VINCOLI"
        ModoMouse = "SelPunto"
        FEAInput.BringToFront()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub BloccaXYButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BloccaXYButton.Click
        LavoroMouse = "VincoloXY"
        ZOOMS = "VINCOLI"
        ModoMouse = "SelPunto"
        FEAInput.BringToFront()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()

    End Sub

    Private Sub PtoLiberoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PtoLiberoButton.Click
        LavoroMouse = "NoVincolo"
        ZOOMS = "VINCOLI"
        ModoMouse = "SelPunto"
        FEAInput.BringToFront()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ZOOMS = "Principale"
        LavoroMouse = ""
        ' The rest of the handler still runs after the form is disposed. Disposing the form
        ' disposes AccettaButton too, which also disposes the zoom surface.
        Me.Dispose()
        AddForm.Dispose()
        FEAInput.BringToFront()
        FEAInput.Select()
    End Sub

    Private Sub CloseButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.GotFocus
        ' Focus that reaches Close while a mode is active is sent back to that mode's button. When
        ' LavoroMouse is empty, as after Accept or Close, focus stays on Close.
        If LavoroMouse = "NoVincolo" Then
            PtoLiberoButton.Select()
        End If
        If LavoroMouse = "VincoloX" Then
            BloccaXButton.Select()
        End If
        If LavoroMouse = "VincoloY" Then
            BloccaYButton.Select()
        End If
        If LavoroMouse = "VincoloXY" Then
            BloccaXYButton.Select()
        End If
    End Sub

    Private Sub AccettaButton_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccettaButton.Disposed
        PianoVirtualeZoom.Dispose()
    End Sub

End Class
