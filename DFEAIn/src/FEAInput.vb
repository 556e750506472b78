Public Class FEAInput

    '---------------------------AVVIO-------------------------------------------------------------
    Private Sub FEAInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' File di salvataggio per undo: NomeSalva & 1..9 nella cartella di lavoro
        NomeSalva = "0FEMUndo"
        GamaW = 9.81
        Azzera()
        ' Come dopo ApridatiGEO: suoli e griglia visibili
        VisSuoli = "SI"
        VisMesh = "SI"
        ' Il lanciatore scrive 1FEMBond prima di avviare DFeaIn.exe: FileAperto, OpzCalc e OpzOut
        ' tornano fuori invariati in SalvaFileLegame.
        If Dir("1FEMBond") <> "" Then ApriFileLegame()
        ZoomTutto()
    End Sub

    ''' <summary>
    ''' Draws the model with the module routines, per the Vis* flags. The scale is left as the
    ''' zoom routines set it.
    ''' </summary>
    Private Sub FEAInput_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim El, k1 As Integer
        Dim Vertici(7) As Point
        Dim Pto1 As Point

        For El = 1 To NrElem
            For k1 = 1 To 8
                CoordDaSlopeADis(XP(ELEM(El, k1)), YP(ELEM(El, k1)), Vertici(k1 - 1).X, Vertici(k1 - 1).Y)
            Next k1
            ' Un suolo senza colore (non ancora definito) resta vuoto
            If VisSuoli = "SI" And MatElem(El) <= UBound(ColElem) Then
                Using Pennello As New SolidBrush(Color.FromName(ColElem(MatElem(El)) & ""))
                    e.Graphics.FillPolygon(Pennello, Vertici)
                End Using
            End If
            If ElSegnato(El) = -1 Then
                Using Pn As New Pen(Color.Red, 3)
                    e.Graphics.DrawPolygon(Pn, Vertici)
                End Using
            End If
        Next El

        If VisMesh = "SI" Then DisegnaGriglia(e.Graphics)
        If VisCarichi = "SI" Then GestioneSovraccarichi(e.Graphics)

        For k1 = 1 To NrPunti
            If VisNodi = "SI" Then DisegnaPunto(e.Graphics, Color.Black, XP(k1), YP(k1))
            ' Vincoli: trattino orizzontale se X bloccato, verticale se Y bloccato
            If VisVincoli = "SI" And (LIBERTA(k1, 1) = 0 Or LIBERTA(k1, 2) = 0) Then
                CoordDaSlopeADis(XP(k1), YP(k1), Pto1.X, Pto1.Y)
                Using Pn As New Pen(Color.Blue, 2)
                    If LIBERTA(k1, 1) = 0 Then e.Graphics.DrawLine(Pn, Pto1.X - 5, Pto1.Y, Pto1.X + 5, Pto1.Y)
                    If LIBERTA(k1, 2) = 0 Then e.Graphics.DrawLine(Pn, Pto1.X, Pto1.Y - 5, Pto1.X, Pto1.Y + 5)
                End Using
            End If
            ' I segni possono essere meno dei punti (More Rows/Cols aggiunge punti senza segni)
            If k1 <= UBound(PtoSegnato) AndAlso PtoSegnato(k1) = -1 Then DisegnaPuntoVirt(e.Graphics, Color.Red, XP(k1), YP(k1))
        Next k1

        If VisNumElementi = "SI" Then NumeraElementi(e.Graphics)
        If VisNumNodi = "SI" Then NumeraNodi(e.Graphics)
        If LavoroMouse = "CHCKSLOPE" Then Controlla(e.Graphics)
    End Sub

    '---------------------------FILE--------------------------------------------------------------
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        FileAperto = "Nullo"
        ApridatiGEO("Nullo") ' non FileAperto: la copia ByRef riporterebbe "Nullo" sul file aperto
        AzzeraGraficaAttiva()
        ZoomTutto()
        Refresh()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        SalvaDatiGEO(FileAperto)
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' SicuroForm, su YES, azzera tutto e apre AddForm
        LavoroMouse = "CANCELLATUTTO"
        SicuroForm.Visible = True
        SicuroForm.Select()
    End Sub

    Private Sub EndToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndToolStripMenuItem.Click
        Close()
    End Sub

    '---------------------------SETTINGS----------------------------------------------------------
    Private Sub VisualizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizeToolStripMenuItem.Click
        VisualizzaForm.Visible = True
        VisualizzaForm.BringToFront()
    End Sub

    Private Sub ToleranceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToleranceToolStripMenuItem.Click
        FormTolleranze.Visible = True
        FormTolleranze.BringToFront()
    End Sub

    Private Sub ControlloToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlloToolStripMenuItem.Click
        ControlloGeneraleForm.Visible = True
        ControlloGeneraleForm.BringToFront()
    End Sub

    '---------------------------EDIT--------------------------------------------------------------
    Private WithEvents Hub As AddForm

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' AddForm e i suoi bottoni riabilitano FEAInput; così pure AddForm nascosta o chiusa (Hub)
        Me.Enabled = False
        AddForm.Visible = True
        AddForm.BringToFront()
        Hub = AddForm
    End Sub

    Private Sub Hub_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Hub.VisibleChanged, Hub.Disposed
        If Not Hub.Visible Or Hub.IsDisposed Then Me.Enabled = True
    End Sub

    Private Sub ChangeElementsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeElementsToolStripMenuItem.Click
        SelezionaElementi("ELEMENTI")
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        SelezionaElementi("CANCELLA")
    End Sub

    ''' <summary>
    ''' Box or double-click selection of elements on PianoVirtualeZoom, which then opens
    ''' ChangeElemForm (ELEMENTI) or SicuroForm (CANCELLA).
    ''' </summary>
    Private Sub SelezionaElementi(ByVal Lavoro As String)
        ModoMouse = "SelElem"
        ZOOMS = "ELEMENTI"
        LavoroMouse = Lavoro
        Operazione = "Nulla"
        NrClick = 0
        PrimoClick = 0
        SecondoClick = 0
        ReDim ElSegnato(NrElem + 1)
        ReDim PtoSegnato(NrPunti + 1)
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub TriangoloToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriangoloToolStripMenuItem.Click
        ' I tre punti si scelgono con doppio click sull'overlay (TipoTriangolo 1)
        TipoTriangolo = 1
        Nr4Pti = 0
        Pto1Tria = 0
        Pto2Tria = 0
        Pto3Tria = 0
        PianoVirtualeZoom.Visible = True
        ElemTriangoloForm.Visible = True
        ElemTriangoloForm.BringToFront()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        RichiamaGrid(1)
        If NumeroSalva > 0 Then NumeroSalva = NumeroSalva - 1
        Refresh()
    End Sub

    '---------------------------ACTION------------------------------------------------------------
    Private Sub ZoomAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomAllToolStripMenuItem.Click
        ZOOMS = "ZOOMLIMITS"
        ZoomTutto()
        Refresh()
    End Sub

    Private Sub ZoomInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInToolStripMenuItem.Click
        ZoomVicino()
        Refresh()
    End Sub

    Private Sub ZoomOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutToolStripMenuItem.Click
        ZoomLontano()
        Refresh()
    End Sub

    Private Sub ZoomWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomWindowToolStripMenuItem.Click
        ' Due click sull'overlay danno la finestra; Zoomata la porta a tutto schermo
        ModoMouse = ""
        ZOOMS = "ZOOMFINESTRA"
        LavoroMouse = "ZOOMFINESTRA"
        Operazione = "Nulla"
        NrClick = 0
        PrimoClick = 0
        SecondoClick = 0
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.Select()
    End Sub

    Private Sub CheckMeshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMeshToolStripMenuItem.Click
        ' PreparaCalcoloFEM tiene CHCKSLOPE, così Paint disegna Controlla
        LavoroMouse = "CHCKSLOPE"
        PreparaCalcoloFEM()
        Refresh()
    End Sub

    Private Sub RunFEAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunFEAToolStripMenuItem.Click
        ' Come il lanciatore: finestra normale, ridotta per NASCONDI
        If OpzCalc <> "NASCONDI" Then
            Shell("DSlopeCppSolver.exe", AppWinStyle.NormalFocus)
        End If
        If OpzCalc = "NASCONDI" Then
            Shell("DSlopeCppSolver.exe", AppWinStyle.MinimizedFocus)
        End If
    End Sub
End Class
