''' <summary>
''' Splits a row or column of mesh elements around a marked element, through shared globals. Load
''' calls PreparaCalcoloFEM, shows the zoom view and puts the mouse in element selection, with
''' ElementoSegnato and ElemInAnalisi at 0. The radio buttons store "ORIZZ" or "VERT" in
''' TipoDivisioni and label the chosen one "OK". The preview button highlights the row or column
''' through EvidenziaRighe or EvidenziaColonne. The redefine button grows the element and point
''' arrays, then calls DividiRighe or DividiColonne.
''' </summary>
Public Class FormMoreRowCols

    Private Sub RadioOrizz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOrizz.Click
        ' The handler runs on Click, not CheckedChanged, so the check and the choice are set here.
        Me.RadioOrizz.Checked = True
        TipoDivisioni = "ORIZZ"

        Me.RadioOrizz.Text = "OK"

        Me.RadioVert.Text = ""
    End Sub

    Private Sub RadioVert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioVert.CheckedChanged
        ' Unchecked, as when the horizontal option is chosen without a click, means horizontal.
        If Not Me.RadioVert.Checked Then
            RadioOrizz_Click(sender, e)
            Exit Sub
        End If
        Me.RadioVert.Checked = True
        TipoDivisioni = "VERT"

        Me.RadioVert.Text = "OK"

        Me.RadioOrizz.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCercaElem.Click

        ' Only the mesh is drawn while the zoom view is shown to find the element.
        VisVincoli = "NO"
        VisCarichi = "NO"
        VisNodi = "NO"
        VisMesh = "SI"


        FEAInput.BringToFront()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()

    End Sub

    Private Sub ButtonVedi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVedi.Click

        ' Clearing before the check removes old highlights even when the warning stops the
        ' preview.
        ReDim ElSegnato(NrElem + 1)


        ' Empty means no direction was chosen since Load reset it.
        If TipoDivisioni = "" Then
            MsgBox("Warning - No Row / Col selected!")
            Exit Sub
        End If

        If TipoDivisioni = "ORIZZ" Then
            Call EvidenziaRighe(ElementoSegnato)
        End If

        If TipoDivisioni = "VERT" Then
            Call EvidenziaColonne(ElementoSegnato)
        End If

        PianoVirtualeZoom.Dispose()

        FEAInput.BringToFront()

    End Sub

    Private Sub FormMoreRowCols_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        LavoroMouse = ""
        ReDim ElSegnato(NrElem + 1)
    End Sub


    Private Sub FormMoreRowCols_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Zero means no element has been marked yet, so nothing is changed.
        If ElementoSegnato <> 0 Then
            PianoVirtualeZoom.Dispose()           'RIMOZIONE ZOOM ELEMENTO CORRENTE
            ReDim ElSegnato(NrElem + 1)
            ' In the freshly cleared array, only the current element carries the -1 mark.
            ElSegnato(ElementoSegnato) = -1

            FEAInput.Refresh()

        End If

    End Sub

    Private Sub FormMoreRowCols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TipoDivisioni = ""
        Call PreparaCalcoloFEM()

        PianoVirtualeZoom.Visible = True
        ElementoSegnato = 0

        ElemInAnalisi = 0

        ModoMouse = "SelElem"

        ZOOMS = "DIVIDIELEMENTI"
        LavoroMouse = "DIVIDIELEMENTI"

    End Sub

    Private Sub ButtonChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChiudi.Click


        ElemInAnalisi = 0
        ElementoSegnato = 0

        ReDim ElSegnato(NrElem + 1)


        ' Disposing runs the Disposed handler, which also clears LavoroMouse and ElSegnato.
        Me.Dispose()


        FEAInput.Select()

    End Sub

    Private Sub ButtonRidefinisci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRidefinisci.Click
        Dim NuoviPunti As Integer

        VisMesh = "SI"
        VisVincoli = "SI"

        ' The element arrays grow before NrElem is updated, since the routine gets the old and new
        ' sizes; with NrElem 10 and ElemInAnalisi 4 they go from 10 to 14.
        Call RidimensionaNrElementi(NrElem, NrElem + ElemInAnalisi)
        NrElem = NrElem + ElemInAnalisi


        If TipoDivisioni = "ORIZZ" Then

            ' With ElemInAnalisi 4 this adds 3 × 4 + 2 = 14 points.
            NuoviPunti = 3 * ElemInAnalisi + 2     'PUNTI AGGIUNTI DA AGGIUNGERE ALLA LISTA INIZIALE
            Call RidimensionaNrPunti(NrPunti, NrPunti + NuoviPunti)
            NrPunti = NrPunti + NuoviPunti

            Call DividiRighe(ElementoSegnato, ElemInAnalisi, NuoviPunti)
            ' Rebuilt with the new NrElem, so it covers the added elements with no marks left.
            ReDim ElSegnato(NrElem + 1)

            FEAInput.Refresh()

        End If


        If TipoDivisioni = "VERT" Then

            NuoviPunti = 3 * ElemInAnalisi + 2     'PUNTI AGGIUNTI DA AGGIUNGERE ALLA LISTA INIZIALE
            Call RidimensionaNrPunti(NrPunti, NrPunti + NuoviPunti)
            NrPunti = NrPunti + NuoviPunti

            Call DividiColonne(ElementoSegnato, ElemInAnalisi, NuoviPunti)
            ReDim ElSegnato(NrElem + 1)

            FEAInput.Refresh()
        End If

    End Sub

End Class
