''' <summary>
''' Lets the user retype the X and Y coordinates of the highlighted point, read through the shared
''' PuntoEvidente index and the XP and YP arrays. Load and Activated both fill the label and text
''' boxes. Change takes an undo save, then refuses any point found in the even node columns of ELEM.
''' Otherwise it writes the typed values and refreshes the elements and the zoom. Close hides the
''' form and clears the selection and the point marks.
''' </summary>
Public Class ChangeXY

    Private Sub ChangeXY_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Refilling on every activation, not only at load, lets the boxes follow a PuntoEvidente
        ' that changed while the form was inactive.
        LabelPoint.Text = "Point Nr. " & Str(PuntoEvidente)
        PuntoCambiando = PuntoEvidente
        XText.Text = Str(XP(PuntoEvidente))
        YText.Text = Str(YP(PuntoEvidente))

    End Sub

    Private Sub ChangeXY_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        PianoVirtualeZoom.Dispose()
    End Sub

    Private Sub ChangeXY_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LabelPoint.Text = "Point Nr. " & Str(PuntoEvidente)
        PuntoCambiando = PuntoEvidente
        XText.Text = Str(XP(PuntoEvidente))
        YText.Text = Str(YP(PuntoEvidente))
    End Sub

    Private Sub Change_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Change.Click

        ' The undo save is taken before the corner check; a refused edit takes the counter back.
        NumeroSalva = NumeroSalva + 1
        'SALVO IL PUNTO DEL SALVATAGGIO RELATIVO AL NUMERO SALVA PER IL TASTO UNDO
        SalvataggioGrid(1)

        Dim PtoSupport As Integer
        ' PtoSupport keeps the highlighted index so that FINITO restores it on both the accepted
        ' and the refused path.
        PtoSupport = PuntoEvidente

        PuntoCambiando = PuntoEvidente

        Dim El As Integer
        For El = 1 To NrElem
            If PuntoCambiando = ELEM(El, 2) Or PuntoCambiando = ELEM(El, 4) Or PuntoCambiando = ELEM(El, 6) Or PuntoCambiando = ELEM(El, 8) Then
                GoTo P_NodeInside
            End If
        Next El
        PtoSegnato(PuntoCambiando) = 0
        If PuntoCambiando <> 0 Then
            ' Val reads only the leading number, so "12.5m" gives 12.5 and text with no number
            ' gives 0.
            XP(PuntoCambiando) = Val(XText.Text)
            YP(PuntoCambiando) = Val(YText.Text)

            Call RiquadraElem(PuntoCambiando)
            If ZOOMS = "ZOOMLIMITS" Then ZoomTutto()
            If ZOOMS = "DinamicTutto" Then ZoomTutto()
            PianoVirtualeZoom.Dispose()
        End If

        GoTo FINITO
P_NodeInside:
        MsgBox("Warning - This point can't be edited - Operation valid for corners only")
        NumeroSalva = NumeroSalva - 1
FINITO:

        PuntoEvidente = PtoSupport
        PuntoCambiando = PuntoEvidente
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close.Click
        Me.Visible = False
        PuntoCambiando = 0
        PuntoEvidente = 0
        ' ReDim without Preserve clears every mark, sized NrPunti + 1.
        ReDim PtoSegnato(NrPunti + 1)
        PianoVirtualeZoom.Dispose()
    End Sub
    Private Sub Close_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close.Disposed

    End Sub

End Class
