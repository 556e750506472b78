''' <summary>
''' Collects row, column and type counts for a four-cornered grid and builds that grid from corner
''' points picked on the zoom plane. Continue clears the corner state and switches the shared mouse
''' strings to point picking, so picking must come before Accept. Accept reads the counts, reorders
''' the corners, runs either the normal or the single-column generation, and then shrinks the point
''' and element arrays in a loop. Close and Dispose reset the pick counter and clear the marks. The
''' shared state lives in module variables such as NrPunti, NrElem, XP and YP, not in the form.
''' </summary>
Public Class AddGridForm

#Region " Subs"
    Private Sub ButtonContinua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonContinua.Click
        ' Resets the pick counter and the four corner indices so a new pick starts from the first
        ' corner.
        Nr4Pti = 0
        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0
        Pto4Grid = 0
        AddForm.Visible = False
        Me.Visible = False
        ' These strings are shared state that other handlers read to decide what a click on the
        ' zoom plane does.
        ModoMouse = "SelPunto"
        LavoroMouse = "Griglia"
        ZOOMS = "Principale"
        Operazione = "Nulla"
        VisNodi = "SI"
        FEAInput.Select()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub AddGridForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Nr4Pti = 0
        ' ReDim without Preserve zeroes every mark, sized to the current point count.
        ReDim ElSegnato(NrPunti + 1)
        If AddForm.Visible = True Then AddForm.BringToFront()
        Inserzione = ""
    End Sub

    Private Sub AddGridForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ButtonAccetta.Enabled = False
    End Sub

    Private Sub ButtonChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChiudi.Click
        Nr4Pti = 0
        ReDim ElSegnato(NrPunti + 1)
        Me.Visible = False
        FEAInput.Select()
    End Sub

    Private Sub ButtonAccetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccetta.Click
        ' The save runs before any array is changed by the steps below.
        NumeroSalva = NumeroSalva + 1
        SalvataggioGrid(1)
        Dim z, Er As Integer
        Dim Somma As Single
        Dim Pt1, Pt2, Pt3, Pt4, PuntoProblema, t, PuntiPrima As Integer
        Dim x1, x2, x3, x4 As Single
        Dim V(4) As Single
        Dim y1, y2, y3, y4 As Single
        Dim V1(4) As Single

        If Nr4Pti = 4 Then Inserzione = "DaFare"
        ' Val gives 0 for a blank or non-numeric box, so a blank count reaches the grid routines
        ' as zero.
        Nr1ElMesh = Val(BoxNrRighe.Text)
        Nr2ElMesh = Val(BoxNrColonne.Text)
        z = Val(BoxTipoSuolo.Text)
        NYE = Nr1ElMesh
        NXE = Nr2ElMesh
        Inserzione = "DaFare"
        x1 = XP(Pto1Grid)
        y1 = YP(Pto1Grid)
        x2 = XP(Pto2Grid)
        y2 = YP(Pto2Grid)
        x3 = XP(Pto3Grid)
        y3 = YP(Pto3Grid)
        x4 = XP(Pto4Grid)
        y4 = YP(Pto4Grid)
        ' V and V1 are used from index 1, and slot 0 stays unused.
        V(1) = x1
        V(2) = x2
        V(3) = x3
        V(4) = x4
        V1(1) = y1
        V1(2) = y2
        V1(3) = y3
        V1(4) = y4

        '''''' RIORDINO I PUNTI PER LA GRIGLIA DA CREARE


        Riordina4Punti(Pto1Grid, Pto2Grid, Pto3Grid, Pto4Grid, V, V1, Pt1, Pt2, Pt3, Pt4)
        ' Corner indices and coordinates are reread after reordering so x1..y4 follow the new
        ' corner order.
        Pto1Grid = Pt1
        Pto2Grid = Pt2
        Pto3Grid = Pt3
        Pto4Grid = Pt4
        x1 = XP(Pto1Grid)
        y1 = YP(Pto1Grid)
        x2 = XP(Pto2Grid)
        y2 = YP(Pto2Grid)
        x3 = XP(Pto3Grid)
        y3 = YP(Pto3Grid)
        x4 = XP(Pto4Grid)
        y4 = YP(Pto4Grid)

        ''''''

        Somma = 0
        For t = 1 To 4
            Somma = Somma + Math.Abs(V(t)) + Math.Abs(V1(t))
        Next
        ' No grid is built when every coordinate is zero.
        If Somma <> 0 Then
            ' The grid's slots follow the points already there, which stay for later elements.
            PuntiPrima = NrPunti

            ' A column count of 1, for example, takes the second branch with the "01" routines.
            If NXE <> 1 Then
                '''' Caso griglia normale
                RiordinaGriglia(x1, y1, x2, y2, x3, y3, x4, y4)
                AssegnaXYGriglia(x1, y1, x2, y2, x3, y3, x4, y4, NXE, NYE)
                IntegrazioneGriglia(Pto1Grid, Pto2Grid, Pto3Grid, Pto4Grid, z)
            Else
                '''' Caso verticale

                RiordinaGriglia01(x1, y1, x2, y2, x3, y3, x4, y4)
                AssegnaXYGriglia01(x1, y1, x2, y2, x3, y3, x4, y4, NXE, NYE)
                IntegrazioneGriglia01(Pto1Grid, Pto2Grid, Pto3Grid, Pto4Grid, z)
            End If
            '''' Ridimensiono inoltre ElSegnato
            ReDim ElSegnato(NrElem + 1)
            Do
                ' The search starts just past the points that existed before this grid, and a
                ' result of 0 ends the loop.
                BeccaPunti(PuntoProblema, PuntiPrima + 1)
                If PuntoProblema < 0.5 Then Exit Do
                ' Each pass lowers the point count by the value found; with NrPunti 50 and
                ' PuntoProblema 3, Er is 47.
                Er = NrPunti - PuntoProblema
                ' Each array is then resized with size Er + 1, 48 in that example, before NrPunti
                ' takes Er.
                RidimSingleVettore(NrPunti + 1, Er + 1, XP, XP)
                RidimSingleVettore(NrPunti + 1, Er + 1, YP, YP)
                RiDimIntVettore(0, Er + 1, ContPunto, ContPunto)
                RiDimIntVettore(NrElem + 1, Er + 1, TipoEl, TipoEl)
                RiDimIntVettore(NrElem + 1, Er + 1, MatElem, MatElem)
                RidimSingleVettore(NrElem + 1, Er + 1, Sovracc, Sovracc)
                RidimSingleVettore(NrPunti + 1, Er + 1, CarPuntoH, CarPuntoH)
                RidimSingleVettore(NrPunti + 1, Er + 1, CarPuntoV, CarPuntoV)
                RiDimIntVettore(NrElem + 1, Er + 1, ElSegnato, ElSegnato)
                RidimSingleMatrice2(NrPunti + 1, Er + 1, ForzePunti, ForzePunti)
                RidimLiberta2(NrPunti + 1, Er + 1, LIBERTA, LIBERTA)
                RidimSingleMatrice2(NrPunti + 1, Er + 1, TrapElem, TrapElem)
                NrPunti = Er
            Loop
        End If
        ' Clears the corner coordinates and the pick state so the next grid starts empty.
        x1 = 0
        y1 = 0
        x2 = 0
        y2 = 0
        x3 = 0
        y3 = 0
        x4 = 0
        y4 = 0
        Inserzione = ""
        Nr4Pti = 0
        ' The point marks are sized to the final point count after trimming.
        ReDim PtoSegnato(NrPunti + 1)
        PianoVirtualeZoom.Dispose()
        Me.Visible = False
        FEAInput.Select()
    End Sub

    Private Sub BoxNrRighe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxNrRighe.DoubleClick
        ' The box value is kept before the text is cleared; a single space makes Val return 0.
        ValorePrecInt = Val(BoxNrRighe.Text)
        BoxNrRighe.Text = " "
    End Sub

    Private Sub BoxNrRighe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxNrRighe.TextChanged


    End Sub

    Private Sub BoxNrColonne_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxNrColonne.DoubleClick
        ' Same as for the row box: the old value goes to ValorePrecInt and the box is cleared.
        ValorePrecInt = Val(BoxNrColonne.Text)
        BoxNrColonne.Text = " "
    End Sub

    Private Sub BoxNrColonne_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxNrColonne.TextChanged

    End Sub

    Private Sub BoxTipoSuolo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxTipoSuolo.DoubleClick
        ' Same clearing for the type box, whose value Accept passes to the integration routines.
        ValorePrecInt = Val(BoxTipoSuolo.Text)
        BoxTipoSuolo.Text = " "
    End Sub

    Private Sub BoxTipoSuolo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxTipoSuolo.TextChanged


    End Sub

#End Region
End Class
