' Main window of the finite-element slope viewer. On load it reads the model and the first result
' file, and each repaint then draws the mesh, the phase results chosen by TipoCalc, an optional
' yield-function colour map and the surcharge diagrams. Nearly all state lives in shared module
' variables such as TipoCalc, SottoTipoCalc, FaseLavoro, the Vis flags, the zoom ratios and
' FattoreRisoluzione, so most handlers only change a flag and call Refresh. Moving between phases
' rebuilds XCOR, YCOR, ValFunYeld and FunPuntiGauss from an OUTFEM<n>.TXT file before repainting.
' FormPrincipaleAcceso gates all model drawing in Paint, and window zoom is a two-click state
' machine kept in PrimoClick and the X1M..Y2M corners.
Partial Public Class Principale


    ''' <summary>
    ''' Runs every time the form regains focus, not only once. While OpzOut is "GRAFICOFSCICLI",
    ''' switching back to this window keeps the chart form in front instead of the model.
    ''' </summary>
    Private Sub Principale_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If OpzOut = "GRAFICOFSCICLI" Then
            ' stampiamo un grafico sintetico del F.S. vs cicli di scavo
            FormPrincipaleAcceso = "NO"
            GraficoFsSpostRelativi.Visible = True
            GraficoFsSpostRelativi.BringToFront()
            GraficoFsSpostRelativi.Select()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Click handling only acts in window-zoom mode. The first click stores one corner and the
    ''' second stores the opposite corner, then the view zooms to that rectangle.
    ''' </summary>
    Private Sub Principale_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        Dim Temp As Integer

        ' Overwrites a "STAMPAGRAF" left by a menu click, so Paint stops drawing the caption it
        ' shows only in that mode.
        OpzOut = "Fatto"   ' Passa una stringa per cambiare il significato di questo comando

        ' ZOOMS becomes "ZOOMFINESTRA" only through WindowToolStripMenuItem_Click, so plain clicks
        ' do nothing otherwise.
        If ZOOMS = "ZOOMFINESTRA" Then

            ' PrimoClick 0 means no corner is stored yet. Storing the corner moves the state to -1
            ' and exits, so the second branch waits for the next click.
            If PrimoClick = 0 Then
                SecondoClick = -1
                ' MousePosition is in screen pixels. Subtracting the form's Left and Top, and 29
                ' more pixels vertically, gives the point in the frame that Paint and Zoomata use.
                X1M = Windows.Forms.Control.MousePosition.X - Me.Left
                Y1M = Windows.Forms.Control.MousePosition.Y - Me.Top - 29
                PrimoClick = -1
                Exit Sub
            End If

            ' Second click: reached only after the first click has set PrimoClick to -1.
            If PrimoClick = -1 Then

                SecondoClick = 0
                X2M = Windows.Forms.Control.MousePosition.X - Me.Left
                Y2M = Windows.Forms.Control.MousePosition.Y - Me.Top - 29

                ' The corners are swapped so that X1M,Y1M is always the top-left corner. For
                ' example, clicks at (300,200) and then (100,50) give X1M=100, Y1M=50, X2M=300 and
                ' Y2M=200.
                If X2M < X1M Then
                    Temp = X2M
                    X2M = X1M
                    X1M = Temp
                End If
                If Y2M < Y1M Then
                    Temp = Y2M
                    Y2M = Y1M
                    Y1M = Temp
                End If

                ' In that example the window is 150 pixels high and 200 wide. Zoomata reads these
                ' sizes with the corners.
                AltezzaFinestra = Math.Abs(Y2M - Y1M)
                LarghezzaFinestra = Math.Abs(X2M - X1M)
                ' The state goes back to 0 but ZOOMS stays "ZOOMFINESTRA", so the next pair of
                ' clicks zooms again.
                PrimoClick = 0
                Zoomata()    'SottoProc di ZOOM WINDOW

                ' Re-arms the stress flag that Paint changes to "STRESSDisegnati" after drawing
                ' the colour map.
                If TipoCalc = "STRESSATURATION" Then
                    SottoTipoCalc = "STRESSATURATION"
                End If

                Exit Sub
            End If

        End If
    End Sub

    ''' <summary>
    ''' Double-click picks the node nearest the cursor and opens the coordinate panel. Unlike the
    ''' single click, the X position is shifted 10 more pixels to the left.
    ''' </summary>
    Private Sub Principale_DoubleClick(sender As Object, e As System.EventArgs) Handles Me.DoubleClick
        X1M = Windows.Forms.Control.MousePosition.X - Me.Left - 10
        Y1M = Windows.Forms.Control.MousePosition.Y - Me.Top - 29

        ' PuntoEvidente is the node index that Paint later reads to mark the point and to trace
        ' its displacement.
        CercaPunto(X1M, Y1M, PuntoEvidente)   'restituisce il nodo più vicino al punto preso

        ' The flag is set before Refresh so that this same repaint already draws the marker.
        PuntiEvidenti = "SI"
        Me.Refresh()
        'Apre un pannello laterale dove sono indicate le coordinate dei nodi
        ChangeInXY.Visible = True
        ChangeInXY.BringToFront()

    End Sub

    ''' <summary>
    ''' Load order matters. The model file must be read before the arrays are sized from NrPunti and
    ''' NrElem, and before ZoomTutto fits the view.
    ''' </summary>
    Private Sub PRINCIPALE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TestoModello As String
        Dim I As Integer

        ' Enables the drawing block in Paint.
        FormPrincipaleAcceso = "SI"

        Me.ResizeRedraw = True
        ' Starts at medium resolution, the same value that MediumToolStripMenuItem sets.
        FattoreRisoluzione = 2
        PassaColore = Color.Black

        ColoreGriglia = Color.Black   ' colore nero
        FasiSettate = "NO"
        ' All zoom and scale ratios start at 1, meaning no magnification.
        RappScala = 1   ' indica il valore dello zoom. ogni volta è aggiornata
        FattMagnify = 1
        RappOffsX = 1
        RappOffsY = 1
        FattScalaDis = 1
        FattScalaSpost = 1
        MaxDisplacement = 0
        'Settiamo le dimensioni del disegno pari a quella del FORM all inizio senza modifiche
        LarghezzaForm = Me.Width
        ' The drawing area is the form size minus 21 pixels in height. Resize, ResizeEnd and Paint
        ' recompute it in the same way.
        AltezzaForm = Me.Height
        LarghezzaDis = LarghezzaForm
        AltezzaDis = AltezzaForm - 21

        ' Automatico, legge qualè l ARCHIVIO e quale il modello utilizzati
        ARCHIVIO = ARCHIVIO
        ' NomeFileDatiPendio must already be set when the form loads. Every file read here and
        ' below is named from it.
        Apridati0FEMFEA(NomeFileDatiPendio)

        ' A name that does not end in ".FEA" only shows a warning here; loading continues.
        TestoModello = Strings.Right(NomeFileDatiPendio, 4)
        If TestoModello <> ".FEA" Then
            MsgBox("WARNING - No correct data file!", vbOKOnly)
        End If

        ApriDatiSteering()
        ZOOMS = " "
        ' No window zoom is pending and no click has been recorded.
        PrimoClick = 0
        SecondoClick = 0
        Operazione = "Nulla"
        VisIncli = "NO"
        ' -1 means no inclinometer has been selected yet.
        PublicNum = -1        '  questo valore indica che no è stato ancora selezionato un inclinometro
        X1Provvisorio = -10000
        Y1Provvisorio = -10000
        X2Provvisorio = -10000
        Y2Provvisorio = -10000

        ' Starts on the first phase. Paint draws phase overlays only once FaseLavoro is 2 or more.
        FaseLavoro = 1
        ' Sizes come from the model counts, with one spare slot so the 1-based loops fit.
        ' FunPuntiGauss gets four entries per element.
        ReDim X0(NrPunti + 1), Y0(NrPunti + 1), ValFunYeld(NrPunti + 1), FunPuntiGauss(4 * NrElem + 1)
        Fase0 = 1
        VisMesh = "SI"
        VisSuoli = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        VisCarichi = "SI"
        VisRisultati = "SI"

        FileDiZero = "OUTFEM1.TXT"
        ' Fills X0, Y0 and the value arrays from OUTFEM1.TXT. FileDiZero is kept because
        ' NextToolStripMenuItem_Click rereads the same file.
        ApriDatiDaFEM(FileDiZero, X0, Y0, ValFunYeld, FunPuntiGauss)  ' Apre il file degli spostamenti cumulati

        ' Keeps a separate copy of the starting node positions, because X0 and Y0 are rebuilt
        ' later when phases are reset.
        ReDim XRiferimentoIniziale(NrPunti + 1), YRiferimentoIniziale(NrPunti + 1)
        For I = 1 To NrPunti    ' memorizza in due variabili le posizioni intiziali dei nodi
            XRiferimentoIniziale(I) = X0(I)
            YRiferimentoIniziale(I) = Y0(I)
        Next I

        ' The node and element ranges start out covering the whole model.
        NodoNr1 = 1 : NodoNr2 = NrPunti
        ElNr1 = 1 : ElNr2 = NrElem

        FormaSlope = "BASSOADX"
        ColoreGriglia = Color.Gray
        ' Default view is the slope profile, matching the menu item checked just below.
        TipoCalc = "DISFRANA"
        SottoTipoCalc = "INIZIO"

        SlopeProfileToolStripMenuItem.Checked = True
        AbsoluteSettlementsToolStripMenuItem.Checked = False
        RelativeSettlementsToolStripMenuItem.Checked = False

        Refresh()

        'Apre il files Caratteristiche.dat e Legende.dat
        ApriFileLegame(NomeFileDatiPendio)
        'Legge i dati FEM dell input e ricostruisce il modello mesh degli elementi
        TestoModello = Strings.Right(NomeFileDatiPendio, 4)
        ' A name that does not end in ".FEM" shows the message, and End then stops the whole
        ' program. Only ".FEM" names reach ApriDatiPendio.
        If TestoModello <> ".FEM" Then
            MsgBox("WARNING - No correct data file!", vbOKOnly) : End
        End If
        If TestoModello = ".FEM" Then
            ApriDatiPendio(NomeFileDatiPendio)
        End If

        Me.Text = "FEAGeotech - Finite Element Analysis of Slopes: " + NomeFileDatiPendio

        ' A caller that sets OpzOut to "STRESS" before showing this form opens it directly on the
        ' stress colour map, with the mesh hidden.
        If OpzOut = "STRESS" Then
            TipoCalc = "STRESSATURATION"
            SottoTipoCalc = "STRESSATURATION"
            VisMesh = "NO"
        End If

        Refresh()
        ' Fits the view to the model. It must run after ApriDatiPendio so the model extents are
        ' known.
        ZoomTutto()  ' esegue uno zoom per vedere l'intero modello

        ' Same chart hand-off as in the Activated handler, but here it applies on the first load.
        If OpzOut = "GRAFICOFSCICLI" Then
            ' stampiamo un grafico sintetico del F.S. vs cicli di scavo
            FormPrincipaleAcceso = "NO"
            GraficoFsSpostRelativi.Visible = True
            GraficoFsSpostRelativi.BringToFront()
            GraficoFsSpostRelativi.Select()
            Exit Sub
        End If

        NrPunti = NrPunti
    End Sub

    ''' <summary>
    ''' A right-click moves FEARESPanel to the cursor. It has no effect while the panel is hidden.
    ''' </summary>
    Private Sub Principale_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right And FEARESPanel.Visible = True Then
            FEARESPanel.Left = Windows.Forms.Control.MousePosition.X - Me.Left - 5
            FEARESPanel.Top = Windows.Forms.Control.MousePosition.Y - Me.Top - 29
            Exit Sub
        End If
    End Sub

    Private Sub Principale_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Holding the right button while moving drags the panel, using the same 5-pixel and
        ' 29-pixel offsets as the click handler.
        If e.Button = Windows.Forms.MouseButtons.Right And FEARESPanel.Visible = True Then
            FEARESPanel.Left = Windows.Forms.Control.MousePosition.X - Me.Left - 5
            FEARESPanel.Top = Windows.Forms.Control.MousePosition.Y - Me.Top - 29
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Repaints in layers. First come the panel and the base model, then the pending zoom
    ''' rectangle, the phase overlays or the stress map, the selected-node marker, the surcharge
    ''' diagrams and finally the caption.
    ''' </summary>
    Private Sub Principale_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim I As Integer
        Dim X1, Y1, X2, Y2, X3, Y3 As Single
        Dim DeltaZ As Single
        Dim FattSovr, FattSovr2V, FattSpostMax, FattSpostMax2H As Single
        Dim MaggioreAltezza As Single
        Dim myPointSur, myPointSurB, myPointSover, myPointSover2 As System.Drawing.Point

        Dim Lunghx1, Lunghx2, Lunghy1, Lunghy2 As Integer
        Dim SpessoreX, SpessoreMin As Integer
        Dim Risoluzione As Single
        Dim CordSx, CordSy As Integer
        Dim deltaFX1, deltaFX2, deltaFX3, deltaFX4, deltaFY1, deltaFY2, deltaFY3, deltaFY4 As Integer
        Dim PointS1 As System.Drawing.Point
        Dim Lato1, Temp1 As Single
        Dim ColoreLinea As Color

        'Gestione dell'indicatore del rouse sotto l oggetto
        XPuntoSottoOsservaz = -1000
        ' Reset on every repaint, so only a value assigned later in this same pass can enable the
        ' green line drawn at the marker block.
        YPuntoSottoOsservaz = -1000
        ' Everything in this block is skipped while another form owns the screen.
        If FormPrincipaleAcceso = "SI" Then

            ' The drawing-area size is refreshed again here so that a repaint after any size
            ' change uses the current form size.
            DisegnaPannello()

            'Settiamo le dimensioni del disegno pari a quella del FORM senza modifiche
            LarghezzaForm = Me.Width
            AltezzaForm = Me.Height
            LarghezzaDis = LarghezzaForm
            AltezzaDis = AltezzaForm - 21

            ' Richiama le procedure che disegnano su SCHERMO, quanto è eseguibile
            DISEGNA(e.Graphics)

            ' While a window zoom is pending, the rectangle between the stored corners is drawn
            ' over the model.
            If ZOOMS = "ZOOMFINESTRA" Then
                DisegnaRiquadro(e.Graphics, X1M, Y1M, X2M, Y2M)
            End If

            If ZOOMS = "ZOOMIN" Or ZOOMS = "ZOOMOUT" Then
            End If

            ' Displacement overlays exist only from phase 2 on. The kind of overlay is chosen by
            ' TipoCalc.
            If FaseLavoro >= 2 Then

                If TipoCalc = "DISRISULTATI" Then
                    DisegnaSpostAssoluti(e.Graphics)
                End If

                If TipoCalc = "DISPROFILI" Then
                    DisegnaSpostRelativi(e.Graphics)
                End If

                If TipoCalc = "DISFRANA" Then
                    DisegnaFrana(e.Graphics)    ' disegna sottoforma di pennacchio colorato
                End If
            End If

            ' Colour map of the nodal yield-function values. Each element is filled with small
            ' dots whose colour is interpolated from its eight nodal values.
            If TipoCalc = "STRESSATURATION" Then
                Dim I2, I3, J As Integer
                Dim I4 As Single
                Dim K1, K2, K3, K4 As System.Drawing.Point
                Dim Coord1, Coord2, Coord3, Coord4 As System.Drawing.Point

                ' Soils display is forced off whenever the colour map is drawn.
                VisSuoli = "NO"

                ' Every element has eight nodes in Elem. Each node is converted to screen pixels
                ' into the K and Coord points used below.
                For I3 = 1 To NrElem
                    CoordDaSlopeADis(XP(Elem(I3, 1)), YP(Elem(I3, 1)), K1.X, K1.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 2)), YP(Elem(I3, 2)), K2.X, K2.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 3)), YP(Elem(I3, 3)), K3.X, K3.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 4)), YP(Elem(I3, 4)), K4.X, K4.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 5)), YP(Elem(I3, 5)), Coord1.X, Coord1.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 6)), YP(Elem(I3, 6)), Coord2.X, Coord2.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 7)), YP(Elem(I3, 7)), Coord3.X, Coord3.Y)

                    CoordDaSlopeADis(XP(Elem(I3, 8)), YP(Elem(I3, 8)), Coord4.X, Coord4.Y)
                    'Cerca il materiale El-iesimo
                    If IViStrati(MatElem(I3)) <> -1 Then


                        ' With Operazione set to "ZoomTutto" no element is skipped. Otherwise an
                        ' element is left out when its checked points all lie past the right edge,
                        ' all above the top or all below the bottom of the drawing area.
                        If Operazione = "ZoomTutto" Then
                        Else
                            If K4.X <= 0 AndAlso Coord1.X <= 0 AndAlso Coord2.X <= 0 AndAlso Coord3.X <= 0 AndAlso Coord4.X <= 0 Then
                            End If
                            If K4.X >= LarghezzaDis AndAlso Coord1.X >= LarghezzaDis AndAlso Coord2.X >= LarghezzaDis AndAlso Coord3.X >= LarghezzaDis AndAlso Coord4.X >= LarghezzaDis Then
                                Continue For
                            End If

                            If K2.Y <= 0 AndAlso Coord2.Y <= 0 AndAlso Coord3.Y <= 0 AndAlso Coord4.Y <= 0 AndAlso K1.Y <= 0 Then
                                Continue For
                            End If
                            If K2.Y >= AltezzaDis AndAlso K3.Y >= AltezzaDis AndAlso K4.Y >= AltezzaDis AndAlso Coord1.Y >= AltezzaDis AndAlso Coord2.Y >= AltezzaDis Then
                                Continue For
                            End If

                        End If

                        ' Collects the element's eight nodal values, in node order, for
                        ' SCEGLICOLORE.
                        For J = 1 To 8
                            Valore(J) = ValFunYeld(Elem(I3, J))
                        Next J

                        ' The element's pixel width is taken as the larger of two opposite spans.
                        ' Its height is estimated the same way just below.
                        Lunghx1 = Math.Abs(Coord3.X - K1.X)
                        Lunghx2 = Math.Abs(Coord1.X - K3.X)
                        SpessoreX = Math.Max(Lunghx1, Lunghx2)


                        Lunghy1 = Math.Abs(Coord3.Y - Coord1.Y)
                        Lunghy2 = Math.Abs(K3.Y - K1.Y)
                        SpessoreMin = Math.Max(Lunghy1, Lunghy2)

                        ' The sizes are divided by the resolution factor. For example, a 60-pixel
                        ' width gives 20 columns at factor 3, and the column loop then steps by 3,
                        ' drawing the dots at I4=1,4,...,19.
                        Risoluzione = FattoreRisoluzione
                        ' Guards the division below if the factor was ever set to 0.
                        If Risoluzione = 0 Then Risoluzione = 1
                        SpessoreX = CInt(SpessoreX / Risoluzione)
                        SpessoreMin = CInt(SpessoreMin / Risoluzione)

                        CordSx = Coord2.X - K2.X
                        CordSy = Coord4.Y - K4.Y
                        deltaFX1 = K3.X - K1.X
                        deltaFX2 = Coord1.X - K3.X
                        deltaFX3 = Coord1.X - Coord3.X
                        deltaFX4 = Coord3.X - K1.X
                        deltaFY1 = K3.Y - K1.Y
                        deltaFY2 = Coord1.Y - K3.Y
                        deltaFY3 = Coord1.Y - Coord3.Y
                        deltaFY4 = Coord3.Y - K1.Y

                        ' Guards the per-row division. A flat element still gets rows 0 and 1.
                        If SpessoreMin = 0 Then SpessoreMin = 1

                        ' partendo sulla verticale, memorizza in x1,y1 e x2,y2 punto estremo sinist e dest che delimitano una linea di curv.
                        For I2 = 0 To SpessoreMin
                            ' Row I2 runs from the K1 end toward K3 on one side and from Coord3
                            ' toward Coord1 on the other. Row 0 starts exactly at K1 and Coord3,
                            ' and row SpessoreMin ends at K3 and Coord1.
                            X1 = K1.X + deltaFX1 / SpessoreMin * I2
                            X2 = Coord3.X + deltaFX3 / SpessoreMin * I2
                            Y1 = K1.Y + deltaFY1 / SpessoreMin * I2
                            Y2 = Coord3.Y + deltaFY3 / SpessoreMin * I2

                            ' a questo punto disegna tutti i punti sulla linea
                            ' necessario trovare punto iniziale e finale della linea

                            Lato1 = Math.Abs(Y2 - X1)
                            ' Keeps the column division finite for an element that is zero pixels
                            ' wide.
                            If SpessoreX = 0 Then SpessoreX = 1

                            ' Columns start at 1, not 0, and step by FattoreRisoluzione, so higher
                            ' factors draw fewer, larger dots.
                            For I4 = 1 To SpessoreX Step FattoreRisoluzione

                                ' Single values are assigned to the Integer fields of Point, which
                                ' rounds them to whole pixels.
                                PointS1.X = X1 + (X2 - X1) / SpessoreX * I4
                                PointS1.Y = Y1 + (Y2 - Y1) / SpessoreX * I4
                                DeltaZ = X2 - X1
                                ' Local coordinates in the range -1..1 for SCEGLICOLORE. With
                                ' SpessoreX=20, I4=1 gives -0.9 and I4=19 gives 0.9; Y3 runs from
                                ' -1 at row 0 to 1 at the last row.
                                X3 = -1 + I4 / SpessoreX * 2
                                Y3 = (-1 + I2 / SpessoreMin * 2)

                                SCEGLICOLORE(X3, Y3, Valore, ColoreLinea)

                                ' Each dot is drawn at the size of FattoreRisoluzione, so dots
                                ' stay close together at any resolution.
                                DisegnaPuntoEl(e.Graphics, PointS1, ColoreLinea, FattoreRisoluzione)

                            Next I4

                        Next I2
                    Else
                        ' Elements whose material maps to -1 in IViStrati get a neutral fill
                        ' instead of the colour map.
                        ColoraElNeutro(e.Graphics, I3, K1, K2, K3, K4, Coord1, Coord2, Coord3, Coord4)

                    End If


                Next I3
                ' Marks the map as drawn; the zoom and phase handlers set the value back to
                ' "STRESSATURATION".
                SottoTipoCalc = "STRESSDisegnati"
            End If
        End If

        ' Marks the node chosen by double-click. It stays on until PuntiEvidenti is changed.
        If PuntiEvidenti = "SI" Then
            Dim XPunto, YPunto As Single
            Dim XCorro, YCorro As Single
            Dim CordOrig1, CordOrig2 As System.Drawing.Point

            XPunto = XP(PuntoEvidente)
            YPunto = YP(PuntoEvidente)
            DisegnaPtoGrosso(e.Graphics, XPunto, YPunto, 10, Color.Black)

            If FaseLavoro >= 2 Then
                ' The coordinates are converted in place to screen pixels. From phase 2 the
                ' displaced position, the original node position plus XCOR and YCOR, is converted
                ' too.
                CoordDaSlopeADis(XPunto, YPunto, XPunto, YPunto)
                XCorro = XP(PuntoEvidente) + XCOR(PuntoEvidente)
                YCorro = YP(PuntoEvidente) + YCOR(PuntoEvidente)
                CoordDaSlopeADis(XCorro, YCorro, XCorro, YCorro)
                CordOrig1.X = XPunto
                CordOrig1.Y = YPunto
                CordOrig2.X = XPuntoSottoOsservaz
                CordOrig2.Y = YPuntoSottoOsservaz
                ' The green line needs both coordinates positive. Because they were reset to -1000
                ' at the top, it appears only if the drawing routines called earlier in this pass
                ' set them.
                If XPuntoSottoOsservaz > 0 And YPuntoSottoOsservaz > 0 Then
                    DisegnaLinea(e.Graphics, CordOrig1, CordOrig2, Color.Green, 2)
                End If
            End If
        End If

        ' indica sotto a sx il nome della versione
        Dim Parola As String
        Dim PuntoStampa As System.Drawing.Point

        PuntoStampa.X = Me.Width / 10
        PuntoStampa.X = OffsX
        PuntoStampa.Y = Me.Height - 65
        Parola = "FEA Slope 2.0 - 2012 - © Contoso Geo - Milano - Italy"
        ' In print mode the caption is drawn here as well as unconditionally at the end.
        If OpzOut = "STAMPAGRAF" Then
            ScriviParola(e.Graphics, PuntoStampa.X, PuntoStampa.Y, Parola, 10)
        End If



        ' Disegna il diagramma di carico
        ' determina nr minori di nodi nella base e prende coord x
        If VisCarichi = "SI" Then

            Dim NN As Integer
            Dim NN1, NN3 As Integer

            ' The pen is disposed after the loop. Brushes.Red is a shared system brush.
            Dim pen1 As New Pen(Color.Black, 1)
            Dim brush1 As System.Drawing.Brush
            brush1 = Brushes.Red


            For I = 1 To NrElem
                'Disegna sovraccarico cariabile in ampiezza.
                MaggioreAltezza = (YMaxPendio - YMinPendio) / 10 * FattScalaDis

                ' The diagram height is a tenth of the slope height scaled to the screen. For
                ' example, a 20-unit high slope with FattScalaDis 5 gives 10 pixels.
                DeltaZ = MaggioreAltezza
                ' Both heights fall back to 1 so a flat model still gives a visible diagram.
                If MaggioreAltezza = 0 Then MaggioreAltezza = 1
                If DeltaZ = 0 Then DeltaZ = 1


                ' The test is false only when both vertical loads are zero. Any element with a
                ' nonzero load on either end draws a vertical diagram.
                If Not (Sovracc1V(I) + Sovracc2V(I) = 0 And Sovracc2V(I) = 0) Then

                    If Sovracc1V(I) <> 0 Then Temp1 = Sovracc1V(I) / Math.Abs(Sovracc1V(I))
                    ' Loads are scaled by MaxSovraccV, so a load equal to that maximum spans the
                    ' full height; in the example, half the maximum gives 5 pixels.
                    FattSovr = Sovracc1V(I) / MaxSovraccV
                    If Sovracc2V(I) <> 0 Then Temp1 = Sovracc2V(I) / Math.Abs(Sovracc2V(I))
                    FattSovr2V = Sovracc2V(I) / MaxSovraccV

                    ' The base runs between element nodes 3 and 5, lifted 5 pixels on screen.
                    NN = Elem(I, 3)
                    CoordDaSlopeADis(XP(NN), YP(NN), myPointSur.X, myPointSur.Y)
                    myPointSur.Y = myPointSur.Y - 5
                    NN = Elem(I, 5)
                    CoordDaSlopeADis(XP(NN), YP(NN), myPointSurB.X, myPointSurB.Y)
                    myPointSurB.Y = myPointSurB.Y - 5

                    ' Screen Y grows downward, so a positive load factor moves the diagram's outer
                    ' edge down from the base.
                    myPointSover2.X = myPointSurB.X
                    myPointSover2.Y = myPointSurB.Y + FattSovr2V * MaggioreAltezza

                    myPointSover.X = myPointSur.X
                    myPointSover.Y = myPointSur.Y + FattSovr * MaggioreAltezza

                    Dim myPoint(3) As System.Drawing.Point
                    myPoint(0) = myPointSur
                    myPoint(1) = myPointSurB
                    myPoint(2) = myPointSover2
                    myPoint(3) = myPointSover
                    Dim myPointsV() As System.Drawing.Point = myPoint
                    ' The polygon is filled first and then outlined, so the black border stays on
                    ' top.
                    e.Graphics.FillPolygon(brush1, myPointsV, System.Drawing.Drawing2D.FillMode.Winding)
                    e.Graphics.DrawPolygon(pen1, myPointsV)
                End If

                '=================================================================
                If Sovracc1H(I) + Sovracc2H(I) = 0 And Sovracc2H(I) = 0 Then
                    ' Elements with no horizontal load on either end skip the horizontal diagram.
                    Continue For
                End If

                ' Disegna spostamenti orizzontali
                If Sovracc1H(I) <> 0 Then Temp1 = Sovracc1H(I) / Math.Abs(Sovracc1H(I))
                ' Horizontal loads are scaled by MaxSovraccH, the same way as the vertical ones.
                FattSpostMax = Sovracc1H(I) / MaxSovraccH
                If Sovracc2H(I) <> 0 Then Temp1 = Sovracc2H(I) / Math.Abs(Sovracc2H(I))
                FattSpostMax2H = Sovracc2H(I) / MaxSovraccH

                ' A positive or zero net horizontal load draws along nodes 1 and 3. A negative net
                ' load uses nodes 5 and 7 instead.
                NN1 = Elem(I, 1)
                If Sovracc1H(I) + Sovracc2H(I) < 0 Then
                    NN1 = Elem(I, 5)
                End If
                CoordDaSlopeADis(XP(NN1), YP(NN1), myPointSur.X, myPointSur.Y)

                NN3 = Elem(I, 3)
                If Sovracc1H(I) + Sovracc2H(I) < 0 Then
                    NN3 = Elem(I, 7)
                End If
                CoordDaSlopeADis(XP(NN3), YP(NN3), myPointSurB.X, myPointSurB.Y)

                ' The offsets are horizontal and use the vertical diagram height DeltaZ. The end
                ' at node NN3 uses the Sovracc1H factor and the end at node NN1 uses the Sovracc2H
                ' factor.
                myPointSover2.X = myPointSurB.X - FattSpostMax * DeltaZ
                myPointSover2.Y = myPointSurB.Y

                myPointSover.X = myPointSur.X - FattSpostMax2H * DeltaZ
                myPointSover.Y = myPointSur.Y

                Dim myPointS(3) As System.Drawing.Point
                myPointS(0) = myPointSur
                myPointS(1) = myPointSurB
                myPointS(2) = myPointSover2
                myPointS(3) = myPointSover
                Dim myPointsS() As System.Drawing.Point = myPointS
                e.Graphics.FillPolygon(brush1, myPointsS, System.Drawing.Drawing2D.FillMode.Winding)
                e.Graphics.DrawPolygon(pen1, myPointsS)
            Next I
            pen1.Dispose()
        End If

        ' indica sotto a sx il nome della versione
        PuntoStampa.X = OffsX
        PuntoStampa.Y = Me.Height - 65
        Parola = "FEA Slope 2.0 - 2012 - © Contoso Geo - Milano - Italy"
        ' The caption is drawn on every repaint at the bottom-left, at X = OffsX.
        ScriviParola(e.Graphics, PuntoStampa.X, PuntoStampa.Y, Parola, 10)

    End Sub

    Private Sub FileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FileToolStripMenuItem.Click
        ' Opening the File menu sets the "XX" value that the menu comments describe as disabling
        ' clicks on the form.
        ModuloDati.SottoTipoCalc = "XX"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Keeps the drawing-area size in step with the form while it is being resized, using the same
    ''' 21-pixel rule as Load.
    ''' </summary>
    Private Sub Principale_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        'Settiamo le dimensioni del disegno pari a quella del FORM all inizio senza modifiche

        LarghezzaForm = Me.Width
        AltezzaForm = Me.Height
        LarghezzaDis = LarghezzaForm
        AltezzaDis = AltezzaForm - 21

    End Sub

    ''' <summary>
    ''' Repeats the same size update once dragging ends.
    ''' </summary>
    Private Sub Principale_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        'Settiamo le dimensioni del disegno pari a quella del FORM all inizio senza modifiche

        LarghezzaForm = Me.Width
        AltezzaForm = Me.Height
        LarghezzaDis = LarghezzaForm
        AltezzaDis = AltezzaForm - 21

    End Sub

    Private Sub AggiungiInclinometroToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub LimitsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' "ZoomTutto" turns off the off-screen culling in the stress map. No shown handler resets
        ' it.
        Operazione = "ZoomTutto"
        CalcolaFattScalaDis(Me.Width, Me.Height)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' End stops the whole program at once, with no closing events.
    ''' </summary>
    Private Sub EndToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EndToolStripMenuItem.Click
        End
    End Sub

    ''' <summary>
    ''' Switches to absolute displacements, which Paint draws only from phase 2. There is no Refresh
    ''' here, so the change appears on the next repaint; the grid colour ends as red.
    ''' </summary>
    Private Sub AbsoluteSettlementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbsoluteSettlementsToolStripMenuItem.Click
        'TIPO DI CALCOLO E DISEGNO
        ColoreGriglia = Color.Gray
        TipoCalc = "DISRISULTATI"
        VisSuoli = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        SlopeProfileToolStripMenuItem.Checked = False
        AbsoluteSettlementsToolStripMenuItem.Checked = True
        RelativeSettlementsToolStripMenuItem.Checked = False
        ColoreGriglia = Color.Red
    End Sub

    ''' <summary>
    ''' Switches to relative displacements. It also takes effect only on the next repaint.
    ''' </summary>
    Private Sub RelativeSettlementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelativeSettlementsToolStripMenuItem.Click
        'TIPO DI CALCOLO E DISEGNO
        ColoreGriglia = Color.Gray
        TipoCalc = "DISPROFILI"
        VisSuoli = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        SlopeProfileToolStripMenuItem.Checked = False
        AbsoluteSettlementsToolStripMenuItem.Checked = False
        RelativeSettlementsToolStripMenuItem.Checked = True
    End Sub

    ''' <summary>
    ''' Arms the two-click window zoom, which the Click handler completes, and shows the helper
    ''' form.
    ''' </summary>
    Private Sub WindowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WindowToolStripMenuItem.Click
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.BringToFront()
        PianoVirtualeZoom.Select()
        DeltaXWin = 0
        DeltaYWin = 0
        PrimoClick = 0
        SecondoClick = 0
        ZOOMS = "ZOOMFINESTRA"
        Exit Sub
    End Sub

    ''' <summary>
    ''' The stress flag is re-armed before Refresh so the map is redrawn at the new scale.
    ''' </summary>
    Private Sub InToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InToolStripMenuItem.Click
        ZOOMS = "ZOOMIN"
        ZoomVicino()
        If TipoCalc = "STRESSATURATION" Then
            SottoTipoCalc = "STRESSATURATION"
        End If
        Me.Refresh()
    End Sub

    Private Sub OutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OutToolStripMenuItem.Click
        ZOOMS = "ZOOMOUT"
        ' Both offset ratios are set to 2 just before ZoomLontano runs.
        RappOffsX = 2
        RappOffsY = 2
        ZoomLontano()
        If TipoCalc = "STRESSATURATION" Then
            SottoTipoCalc = "STRESSATURATION"
        End If
        Me.Refresh()

    End Sub

    Private Sub AllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AllToolStripMenuItem.Click
        ' Fits the whole model again, as at load time.
        ZOOMS = "ZOOMLIMITS"
        ZoomTutto()
        If TipoCalc = "STRESSATURATION" Then
            SottoTipoCalc = "STRESSATURATION"
        End If
        Me.Refresh()

    End Sub

    Private Sub InitialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripSelection.Click
        FasiLavoro_Form.Visible = True

    End Sub

    ''' <summary>
    ''' Resets to phase 1 and drops the accumulated node displacements.
    ''' </summary>
    Private Sub NextToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NextToolStripMenuItem.Click
        ' toglie tutti gli spostamenti cumulati ai nodi
        Dim I As Integer

        ' ReDim discards the old contents, so every value is zero until the file is read again.
        ReDim X0(NrPunti + 1), Y0(NrPunti + 1), XCOR(NrPunti + 1), YCOR(NrPunti + 1)


        FaseLavoro = 1
        If Fase0 = 0 Then
            Fase0 = 1
        End If
        VisSuoli = "NO"
        VisVincoli = "NO"


        ReDim ValFunYeld(NrPunti + 1), FunPuntiGauss(4 * NrElem + 1)

        For I = 1 To NrPunti
            XCOR(I) = 0
            YCOR(I) = 0
        Next I
        ' The first-phase file is read twice, into the reference arrays and into the current
        ' displacement arrays, so both start from the same data.
        ApriDatiDaFEM(FileDiZero, X0, Y0, ValFunYeld, FunPuntiGauss)  ' Apre il file degli spostamenti cumulati
        ApriDatiDaFEM(FileDiZero, XCOR, YCOR, ValFunYeld, FunPuntiGauss)


        ' The "SLOPE" mode is turned back into the profile view.
        If TipoCalc = "SLOPE" Then
            'TIPO DI CALCOLO E DISEGNO
            ColoreGriglia = Color.Gray
            TipoCalc = "DISFRANA"
            SlopeProfileToolStripMenuItem.Checked = True
            AbsoluteSettlementsToolStripMenuItem.Checked = False
            RelativeSettlementsToolStripMenuItem.Checked = False
        End If

        Me.Refresh()


    End Sub

    Private Sub SoilsToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs)
        ' The soils toggle, like the other toggles, turns any value other than "NO" into "NO".
        If VisSuoli = "NO" Then
            VisSuoli = "SI"
            PassaColore = Color.Black
        Else
            VisSuoli = "NO"
        End If
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Advances one phase and loads its result file.
    ''' </summary>
    Private Sub NextPhase_Click(sender As System.Object, e As System.EventArgs) Handles NextPhase.Click
        If SottoTipoCalc = "INIZIO" Then
            VisSuoli = "NO"
            SottoTipoCalc = "  "
        End If
        VisMesh = "SI"
        'Conta il nr di elementi e attiva il nasconde nodi
        If NrElem > 600 Then
            ' Meshes with more than 600 elements hide the node, number and constraint labels
            ' before the repaint.
            VisNodi = "NO"
            VisSuoli = "NO"
            VisNumElementi = "NO"
            VisNumNodi = "NO"
            VisVincoli = "NO"
        End If


        FaseLavoro = FaseLavoro + 1
        ' The phase is capped at FaseUlt, so repeated clicks stay on the last phase.
        If FaseLavoro > FaseUlt Then FaseLavoro = FaseUlt

        ReDim XCOR(NrPunti + 1), YCOR(NrPunti + 1), ValFunYeld(NrPunti + 1), FunPuntiGauss(4 * NrElem + 1)
        Dim StrApp As String
        Dim StrFase As String
        ' Str adds a leading space, which Right removes. Phase 3 gives " 3", then "3" and
        ' "OUTFEM3.TXT"; phase 12 uses two digits and gives "OUTFEM12.TXT".
        StrApp = Str(FaseLavoro)
        StrFase = Strings.Right(StrApp, 1)

        If TipoCalc = "STRESSATURATION" Then
            SottoTipoCalc = "STRESSATURATION"
        End If

        If FaseLavoro > 9 Then
            StrFase = Strings.Right(StrApp, 2)
        End If
        StrApp = "OUTFEM" + StrFase + ".TXT"
        ' Phase 0 is mapped to the first file.
        If StrApp = "OUTFEM0.TXT" Then
            StrApp = "OUTFEM1.TXT"
        End If
        If Fase0 = 0 Then
            Fase0 = 1
        End If

        ' The arrays were just cleared by ReDim, so only this phase's file fills them.
        ApriDatiDaFEM(StrApp, XCOR, YCOR, ValFunYeld, FunPuntiGauss)

        Me.Refresh()
        ' If the coordinate panel is open, it is reopened at its previous Left and Top.
        If ChangeInXY.Visible = True Then
            Dim Xform, Yform As Single
            Xform = ChangeInXY.Left
            Yform = ChangeInXY.Top
            ChangeInXY.Dispose()
            ChangeInXY.Visible = True
            ChangeInXY.Left = Xform
            ChangeInXY.Top = Yform
        End If

    End Sub

    ''' <summary>
    ''' Steps back one phase, stopping at phase 1. Unlike NextPhase, the stress flag is reset only
    ''' from "STRESSDisegnati".
    ''' </summary>
    Private Sub PreviousPhase_Click(sender As System.Object, e As System.EventArgs) Handles PreviousPhase.Click
        VisMesh = "SI"
        'Conta il nr di elementi e attiva il nasconde nodi
        If SottoTipoCalc = "INIZIO" Then
            VisSuoli = "NO"
            SottoTipoCalc = "  "
        End If
        If NrElem > 600 Then
            VisNodi = "NO"
            VisSuoli = "NO"
            VisNumElementi = "NO"
            VisNumNodi = "NO"
            VisVincoli = "NO"
        End If


        FaseLavoro = FaseLavoro - 1
        If FaseLavoro < 1 Then FaseLavoro = 1

        ReDim XCOR(NrPunti + 1), YCOR(NrPunti + 1), ValFunYeld(NrPunti + 1), FunPuntiGauss(4 * NrElem + 1)
        Dim StrApp As String
        Dim StrFase As String
        StrApp = Str(FaseLavoro)
        StrFase = Strings.Right(StrApp, 1)

        If SottoTipoCalc = "STRESSDisegnati" Then
            SottoTipoCalc = "STRESSATURATION"
        End If

        If FaseLavoro > 9 Then
            StrFase = Strings.Right(StrApp, 2)
        End If
        StrApp = "OUTFEM" + StrFase + ".TXT"
        If StrApp = "OUTFEM0.TXT" Then
            StrApp = "OUTFEM1.TXT"
        End If
        If Fase0 = 0 Then
            Fase0 = 1
        End If

        ApriDatiDaFEM(StrApp, XCOR, YCOR, ValFunYeld, FunPuntiGauss)
        Me.Refresh()
        If ChangeInXY.Visible = True Then
            Dim Xform, Yform As Single
            Xform = ChangeInXY.Left
            Yform = ChangeInXY.Top
            ChangeInXY.Dispose()
            ChangeInXY.Visible = True
            ChangeInXY.Left = Xform
            ChangeInXY.Top = Yform
        End If
    End Sub

    Private Sub ToolStripAnimation_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripAnimation.Click
        Dim StrFase As String
        Dim StrApp As String
        Dim Ciclo As Integer

        ' Visualizza l'animazione del movimento

        VisSuoli = "NO"
        VisVincoli = "NO"

        ' Starts at 0 so that the first pass shows phase 1. Do...Loop While runs at least once
        ' even when FaseUlt is 1 or less.
        FaseLavoro = 0
        Do
            FaseLavoro = FaseLavoro + 1
            ReDim XCOR(NrPunti + 1), YCOR(NrPunti + 1), ValFunYeld(NrPunti + 1), FunPuntiGauss(4 * NrElem + 1)
            StrApp = Str(FaseLavoro)
            StrFase = Strings.Right(StrApp, 1)
            If FaseLavoro > 9 Then
                StrFase = Strings.Right(StrApp, 2)
            End If
            StrApp = "OUTFEM" + StrFase + ".TXT"
            If StrApp = "OUTFEM0.TXT" Then
                StrApp = "OUTFEM1.TXT"
            End If
            If Fase0 = 0 Then
                Fase0 = 1
            End If
            ApriDatiDaFEM(StrApp, XCOR, YCOR, ValFunYeld, FunPuntiGauss)

            ' In "SLOPE" mode the loop stops after reading the phase file and before drawing it.
            If TipoCalc = "SLOPE" Then Exit Do

            Me.Refresh()


            ' Hiding and showing the panel again, then refreshing it, repaints it for the current
            ' frame.
            If ChangeInXY.Visible = True Then
                ChangeInXY.Visible = False
                ChangeInXY.Visible = True
                ChangeInXY.Refresh()
            End If
            ' The empty loop of 300,000,000 iterations is the only pause between frames. It runs
            ' on the UI thread, so each frame becomes visible only through the explicit Refresh
            ' calls.
            For Ciclo = 1 To 300000000
            Next Ciclo
        Loop While FaseLavoro < FaseUlt


    End Sub

    Private Sub GridToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs)
        ' Toggles the mesh: "SI" becomes "NO" and any other value becomes "SI".
        If VisMesh = "SI" Then
            VisMesh = "NO"
        Else
            VisMesh = "SI"
        End If
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Returns to the default profile view set at load. There is no Refresh here.
    ''' </summary>
    Private Sub SlopeProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SlopeProfileToolStripMenuItem.Click
        'TIPO DI CALCOLO E DISEGNO
        ColoreGriglia = Color.Gray
        TipoCalc = "DISFRANA"
        VisSuoli = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        SlopeProfileToolStripMenuItem.Checked = True
        AbsoluteSettlementsToolStripMenuItem.Checked = False
        RelativeSettlementsToolStripMenuItem.Checked = False
    End Sub

    Private Sub NodesToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs)
        ' Toggles the node display and repaints at once.
        If VisNodi = "NO" Then
            VisNodi = "SI"
        Else
            VisNodi = "NO"
        End If
        Me.Refresh()

    End Sub

    Private Sub BlockedFreedomsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' Toggles the constraint display and repaints at once.
        If VisVincoli = "NO" Then
            VisVincoli = "SI"
        Else
            VisVincoli = "NO"
        End If
        Me.Refresh()

    End Sub

    Private Sub SurchargesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' Toggles the load diagrams drawn at the end of Paint.
        If VisCarichi = "NO" Then
            VisCarichi = "SI"
        Else
            VisCarichi = "NO"
        End If
        Me.Refresh()

    End Sub


    Private Sub ToolStripCompareAll_Click(sender As Object, e As EventArgs) Handles ToolStripCompareAll.Click
        'FaseSingola ciclata continuamente
        ToolStripCompareAll.Checked = True
        ToolStripAnimation.Checked = False
        ToolStripAnimation.Checked = False
    End Sub

    Private Sub MeshElementsToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub AnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalysisToolStripMenuItem.Click
        ' Switches to the stress colour map with the mesh hidden. It takes effect on the next
        ' repaint.
        TipoCalc = "STRESSATURATION"
        SottoTipoCalc = "STRESSATURATION"
        VisMesh = "NO"

    End Sub

    Private Sub FEARESPanel_Paint(sender As Object, e As PaintEventArgs) Handles FEARESPanel.Paint

    End Sub

    Private Sub AnimationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnimationToolStripMenuItem.Click
        'Disabilita il principale e va in esecuzione la scelta delle operazioni su questo Form.
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
        FormPrincipaleAcceso = "NO" 'Disablilita la Forma principale
        VisualizzaForm.Visible = True
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
    End Sub

    Private Sub WorkingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WorkingToolStripMenuItem.Click
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
    End Sub

    Private Sub ActionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActionToolStripMenuItem.Click
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
    End Sub

    Private Sub ZoomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomToolStripMenuItem.Click
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked
        ' Every click on a main-menu item sets "STAMPAGRAF". The next click on the form sets
        ' OpzOut back to "Fatto".
        SottoTipoCalc = "XX"  ' Disabilita i click sul Form principale
        'Disabilita la possibilità di cliccare all'interno del form MA permette di lanciare la stampa
        OpzOut = "STAMPAGRAF"
    End Sub

    Private Sub MAXSettlementsVsSafetyFactorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MAXSettlementsVsSafetyFactorToolStripMenuItem.Click

    End Sub

    Private Sub ScalingFactorForDisplacementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScalingFactorForDisplacementsToolStripMenuItem.Click
        ' Opens the form for the displacement scale factor.
        ScalaSpostamenti.Visible = True

    End Sub

    Private Sub PrintFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintFormToolStripMenuItem.Click

        ' Set before Refresh so the printed image includes the print-mode caption.
        OpzOut = "STAMPAGRAF"   ' Passa una stringa per cambiare il significato di questo comando
        Me.Refresh()

        ' Phase buttons and menu are hidden so that only the drawing is printed.
        PreviousPhase.Visible = False
        NextPhase.Visible = False
        MenuStrip1.Visible = False

        ' Cancelling the dialog prints nothing but still restores the controls below.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintForm1.PrinterSettings = PrintDialog1.PrinterSettings

            PrintForm1.Print()
        End If

        ' Leaves print mode and shows the hidden controls again.
        OpzOut = "FATTO"

        PreviousPhase.Visible = True
        NextPhase.Visible = True
        MenuStrip1.Visible = True

    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load

    End Sub

    Private Sub HighToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HighToolStripMenuItem.Click
        ' Factor 1 draws the stress map at one dot per pixel, giving the finest map.
        FattoreRisoluzione = 1
    End Sub

    Private Sub LowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LowToolStripMenuItem.Click
        ' Factor 3 draws fewer, larger dots, giving a faster and coarser map.
        FattoreRisoluzione = 3
    End Sub

    Private Sub BackToFEASlopeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackToFEASlopeToolStripMenuItem.Click
        End
    End Sub

    Private Sub MediumToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MediumToolStripMenuItem.Click
        ' Factor 2, the value set at load.
        FattoreRisoluzione = 2
    End Sub

    Private Sub RelaviveSettlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelaviveSettlToolStripMenuItem.Click
        ' Disables model drawing and shows the relative-displacement chart.
        FormPrincipaleAcceso = "NO"
        GraficoFsSpostRelativi.Visible = True
    End Sub

    Private Sub AbsoluteSettlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbsoluteSettlToolStripMenuItem.Click
        ' Disables model drawing and shows the absolute-displacement chart.
        FormPrincipaleAcceso = "NO"
        GraficoFsSpost.Visible = True
    End Sub

    Private Sub PrintSynthOutputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintSynthOutputToolStripMenuItem.Click
        ScriviOutputSintetico()
    End Sub

    Private Sub ResoluctionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResoluctionToolStripMenuItem.Click

    End Sub
End Class
