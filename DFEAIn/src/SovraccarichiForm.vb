''' <summary>
''' Dialog that assigns linearly varying distributed loads to marked elements, either vertical or
''' horizontal. Seleziona hands the mouse to the zoom plane so elements can be marked in ElSegnato.
''' Accetta then interpolates from Q1 to Q2 across the span of the marked elements, writes the
''' Sovracc arrays and recomputes the maxima. Disposing the form clears the marking and repaints
''' FEAInput.
''' </summary>
Public Class SovraccarichiForm

    Private Sub VLoadsRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VLoadsRadio.CheckedChanged
        TipoSovracc = "VERTICALE"
        Me.BackgroundImage = My.Resources.Sovraccarichi_Distr_35
    End Sub


    Private Sub HLoadsRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HLoadsRadio.CheckedChanged
        TipoSovracc = "ORIZZONTALE"
        Me.BackgroundImage = My.Resources.Sovraccarichi_Distr_H_35
    End Sub

    Private Sub SovraccarichiForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ElSegnato = New Integer(NrElem + 1) {}
        FEAInput.Refresh()
    End Sub

    ''' <summary>
    ''' Checking the radio fires VLoadsRadio_CheckedChanged, which also sets the matching background
    ''' image.
    ''' </summary>
    Private Sub SovraccarichiForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TipoSovracc = "VERTICALE"
        VLoadsRadio.Checked = True
    End Sub

    Private Sub Accetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accetta.Click
        ' The save counter and SalvataggioGrid(1) run before any load array is changed.
        NumeroSalva = NumeroSalva + 1
        SalvataggioGrid(1)

        Dim DeltaX As Single
        Dim i, j, pv As Integer
        If TipoSovracc = "VERTICALE" Then
            Dim ESTREMOPUNTO1 As Single = Single.NegativeInfinity
            Dim ESTREMOPUNTO2 As Single = Single.PositiveInfinity
            Dim Q1 As Single
            Dim Q2 As Single
            ' Val returns 0 for text that does not start with a number, so an empty box gives a
            ' zero load.
            Q1 = Val(TextQ1.Text)
            Q2 = Val(TextQ2.Text)
            For i = 1 To NrElem
                If ElSegnato(i) <> 0 Then
                    ' Finds the smallest X among nodes ELEM(i,3) and the largest X among nodes
                    ' ELEM(i,5) of the marked elements.
                    If XP(ELEM(i, 3)) < ESTREMOPUNTO2 Then
                        ESTREMOPUNTO2 = XP(ELEM(i, 3))
                    End If
                    If XP(ELEM(i, 5)) > ESTREMOPUNTO1 Then
                        ESTREMOPUNTO1 = XP(ELEM(i, 5))
                    End If
                End If
            Next
            DeltaX = ESTREMOPUNTO1 - ESTREMOPUNTO2
            ' A zero span would divide by zero, so no vertical load is written.
            If DeltaX = 0 Then GoTo Salta
            For j = 1 To NrElem
                If ElSegnato(j) <> 0 Then
                    ' Q1 applies at the smallest X and Q2 at the largest; with span 0 to 10, Q1=5
                    ' and Q2=1, a node at X=5 gets 5-0.4*5=3.
                    Sovracc1V(j) = Q1 - (Q1 - Q2) / DeltaX * (XP(ELEM(j, 3)) - ESTREMOPUNTO2)
                    Sovracc2V(j) = Q1 - (Q1 - Q2) / DeltaX * (XP(ELEM(j, 5)) - ESTREMOPUNTO2)
                End If
            Next
        End If
Salta:
        If TipoSovracc = "ORIZZONTALE" Then
            Dim ESTREMOPUNTO1 As Single = Single.PositiveInfinity
            Dim ESTREMOPUNTO2 As Single = Single.NegativeInfinity
            Dim Q1 As Single
            Dim Q2 As Single
            Q1 = Val(TextQ1.Text)
            Q2 = Val(TextQ2.Text)
            For i = 1 To NrElem
                If ElSegnato(i) <> 0 Then
                    ' The horizontal span runs from the smallest Y of nodes ELEM(i,1) to the
                    ' largest Y of nodes ELEM(i,3).
                    If YP(ELEM(i, 1)) < ESTREMOPUNTO1 Then
                        ESTREMOPUNTO1 = YP(ELEM(i, 1))
                    End If
                    If YP(ELEM(i, 3)) > ESTREMOPUNTO2 Then
                        ESTREMOPUNTO2 = YP(ELEM(i, 3))
                    End If
                End If
            Next
            DeltaX = ESTREMOPUNTO2 - ESTREMOPUNTO1
            If DeltaX = 0 Then GoTo Salta_
            For j = 1 To NrElem
                If ElSegnato(j) <> 0 Then
                    ' Here Q2 applies at the smallest Y and Q1 at the largest; with span 0 to 4,
                    ' Q1=8 and Q2=0, a node at Y=1 gets 2.
                    Sovracc1H(j) = Q2 + (Q1 - Q2) / DeltaX * (YP(ELEM(j, 3)) - ESTREMOPUNTO1)
                    Sovracc2H(j) = Q2 + (Q1 - Q2) / DeltaX * (YP(ELEM(j, 1)) - ESTREMOPUNTO1)
                End If
            Next
        End If
Salta_:
        MaxSovraccV = 0
        MaxSovraccH = 0
        Dim AP As Single
        ' The maxima cover every element, not only the marked ones, and both ends of each load.
        For pv = 1 To NrElem
            AP = Math.Abs(Sovracc1V(pv))
            If AP > MaxSovraccV Then MaxSovraccV = AP
            AP = Math.Abs(Sovracc2V(pv))
            If AP > MaxSovraccV Then MaxSovraccV = AP
            AP = Math.Abs(Sovracc1H(pv))
            If AP > MaxSovraccH Then MaxSovraccH = AP
            AP = Math.Abs(Sovracc2H(pv))
            If AP > MaxSovraccH Then MaxSovraccH = AP
        Next
        ' Setting a zero maximum to 1 keeps the maximum from ever being zero.
        If MaxSovraccV = 0 Then MaxSovraccV = 1
        If MaxSovraccH = 0 Then MaxSovraccH = 1
        VisCarichi = "SI"
    End Sub

    Private Sub Seleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seleziona.Click
        ZOOMS = "SOVRACCARICHI"
        LavoroMouse = "SOVRACCARICHI"
        ModoMouse = "SelElem"

        PianoVirtualeZoom.Visible = True
        FEAInput.BringToFront()
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()

    End Sub

    Private Sub Chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click
        ZOOMS = "Principale"
        LavoroMouse = "Principale"
        ModoMouse = " " 'azzera modo Mouse
        ' Disposing this form runs its Disposed handler, which clears the marking before AddForm
        ' is closed.
        Me.Dispose()
        AddForm.Dispose()
        FEAInput.BringToFront()
        FEAInput.Select()
    End Sub
End Class
