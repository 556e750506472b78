' Draws a finite-element model onto a form and holds the view state that the drawing shares. Model
' ("slope") coordinates become pixels through one scale, FattScalaDis, and an offset, OffsX/OffsY,
' with the y axis flipped. CalcolaFattScalaDis sets that scale and offset from the node bounding
' box. The drawing routines convert node coordinates through CoordDaSlopeADis, so they rely on
' those values being set first. AzzeraGraficaAttiva resets the mode flags when a new model is
' opened, and every routine paints onto a Graphics supplied by its caller.
Option Explicit On

Module ModGrafica
    '--------------------------------------------------------------------------------
    'Variabili del modulo
    '--------------------------------------------------------------------------------
    Public LavoroMouse As String 'SPostaPunto(sposta punto), SVediPunto(vede punto)
    Public ModoMouse As String 'Il cursore è trascinato?
    Public PuntoEvidente As Integer
    Public PuntoCambiando As Integer
    Public MostraTutto As String 'La procedura lavora con tutta la struttura?
    Public DeltaXWin As Single 'Coord. X iniziale della finestra
    Public DeltaYWin As Single 'Coord. Y iniziale della finestra
    Public PrimoClick As Integer
    Public SecondoClick As Integer
    ''' <summary>
    ''' Pixels per model unit, the smaller of FattScalaX and FattScalaY divided by FattMagnify, used
    ''' by both coordinate conversions.
    ''' </summary>
    Public FattScalaDis As Single
    Public FattScalaX As Single
    Public FattScalaY As Single
    Public XCenter As Single
    Public YCenter As Single
    Public XLavoro As Single
    Public YLavoro As Single
    Public XCE As Single
    Public YCE As Single
    Public XCEPendio As Single
    Public YCEPendio As Single
    Public DXCe As Single
    Public DYCe As Single
    Public OffsXCe As Single
    Public OffsYCe As Single
    Public OffsXC0 As Single
    Public OffsYC0 As Single
    Public OffsX0 As Single
    Public OffsY0 As Single
    Public X1m As Single
    Public Y1m As Single
    Public X2m As Single
    Public Y2m As Single
    ''' <summary>
    ''' Zoom factor; the value 1 means the fitted view with a 15% margin, and only at 1 are
    ''' OffsX/OffsY recomputed to centre the model.
    ''' </summary>
    Public FattMagnify As Single
    Public RappOffsX As Single
    Public RappOffsY As Single
    Public RappScala As Single
    Public AltezzaForm As Integer
    Public LarghezzaForm As Integer
    Public AltezzaFinestra As Integer
    Public LarghezzaFinestra As Integer
    Public AltezzaPendio As Single
    Public LarghezzaPendio As Single
    Public NrZoom As Integer
    Public NrClick As Integer
    ''' <summary>
    ''' Pixel position of the model origin, added after scaling in CoordDaSlopeADis and subtracted
    ''' in CoordDaDisASlope.
    ''' </summary>
    Public OffsX As Single
    Public OffsY As Single
    Public OffsXIniziale
    Public OffsYIniziale
    Public X1Provvisorio As Single
    Public Y1Provvisorio As Single
    Public X2Provvisorio As Single
    Public Y2Provvisorio As Single
    Public VisCarichi As String
    Public VisMesh As String
    Public VisNodi As String
    Public VisSuoli As String
    Public VisVincoli As String
    Public VisIncli As String
    Public Operazione As String
    Public PublicNum As Integer
    Public ZOOMS As String
    Public FormPrincipaleAcceso As String
    Public VisNumElementi As String
    Public VisNumNodi As String
    ''' <summary>
    ''' Inclusive node number range labelled by NumeraNodi.
    ''' </summary>
    Public NodoNr1, NodoNr2
    ''' <summary>
    ''' Inclusive element number range labelled by NumeraElementi, clamped there to 1..NrElem.
    ''' </summary>
    Public ElNr1, ElNr2
    '--------------------------------------------------------------------------------
    'Azzeramento di alcuni parametri grafici nel momento in cui si apre un nuovo file
    '--------------------------------------------------------------------------------
    Public Sub AzzeraGraficaAttiva()
        ' ReDim without Preserve clears the point and element marker arrays and sizes them to the
        ' new model's counts.
        ReDim PtoSegnato(NrPunti)
        ReDim ElSegnato(NrElem)
        ' Any value other than "DinamicTutto" makes CalcolaFattScalaDis recompute the bounding box
        ' from the nodes.
        ZOOMS = "Prncipale"
        LavoroMouse = ""
        MostraTutto = "NO"
        Operazione = "Nulla"
        If PianoVirtualeZoom.Visible = True Then
            PianoVirtualeZoom.Dispose()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub CoordDaDisASlope(ByVal XDis, ByVal YDis, ByRef XSlope, ByRef YSlope)
        ' Inverse of CoordDaSlopeADis; with FattScalaDis 2 and offsets (100, 300), pixel (120,
        ' 260) maps back to model point (10, 20).
        XSlope = (XDis - OffsX) / FattScalaDis
        ' The sign flips because screen y grows downward while model y grows upward.
        YSlope = -(YDis - OffsY) / FattScalaDis
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub CoordDaSlopeADis(ByVal XSlope, ByVal YSlope, ByRef XDis, ByRef YDis)
        ' With FattScalaDis 2, OffsX 100 and OffsY 300, model point (10, 20) becomes pixel (120,
        ' 260).
        XDis = (XSlope * FattScalaDis) + OffsX
        YDis = (-YSlope * FattScalaDis) + OffsY
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub CalcolaFattScalaDis(ByVal Lform, ByVal Hform)
        Dim DeltaX As Single, DeltaY As Single
        Dim i As Integer

        ' In "DinamicTutto" mode the bounds already held in XMinPendio..YMaxPendio are reused
        ' instead of being rebuilt from the nodes.
        If ZOOMS <> "DinamicTutto" Then
            XMinPendio = 1000000000
            XMaxPendio = -1000000000
            YMinPendio = 1000000000
            YMaxPendio = -1000000000
            For i = 1 To NrPunti
                If XP(i) > XMaxPendio Then XMaxPendio = XP(i)
                If YP(i) > YMaxPendio Then YMaxPendio = YP(i)
                If XP(i) < XMinPendio Then XMinPendio = XP(i)
                If YP(i) < YMinPendio Then YMinPendio = YP(i)
            Next
        End If
        DeltaX = Math.Abs(XMaxPendio - XMinPendio)
        DeltaY = Math.Abs(YMaxPendio - YMinPendio)
        ' A zero extent, such as a model whose nodes all lie on one horizontal line, is set to 1
        ' so the divisions below stay finite.
        If DeltaX = 0 Then DeltaX = 1
        If DeltaY = 0 Then DeltaY = 1
        FattScalaX = Lform / DeltaX
        FattScalaY = Hform / DeltaY
        ' At the unzoomed view only 85% of the form is used, leaving a margin; e.g. form 800x600
        ' and model 100x50 give 6.8 and 10.2, so FattScalaDis is 6.8.
        If FattMagnify = 1 Then
            FattScalaX = 0.85 * Lform / DeltaX
            FattScalaY = 0.85 * Hform / DeltaY
        End If
        FattScalaDis = FattScalaX 'Faccio partire il valore dalla scala x
        ' Taking the smaller scale keeps the whole model inside the form in both directions while
        ' preserving its aspect ratio.
        If FattScalaY < FattScalaX Then FattScalaDis = FattScalaY 'se scala y < scala x, scala dis=scala y
        FattScalaDis = FattScalaDis / FattMagnify
        XCenter = LarghezzaForm / 2
        YCenter = AltezzaForm / 2

        LarghezzaPendio = XMaxPendio - XMinPendio
        AltezzaPendio = YMaxPendio - YMinPendio
        XCEPendio = LarghezzaPendio / 2
        YCEPendio = AltezzaPendio / 2
        XCEPendio = (XMinPendio + XMaxPendio) / 2 'Coord. x del centro della struttura (SLOPE)
        YCEPendio = (YMinPendio + YMaxPendio) / 2 'Coord. y del centro della struttura (SLOPE)
        '----------
        XCE = LarghezzaForm / 2 'Coord. x del centro della struttura (Display)
        YCE = AltezzaForm / 2 'Coord. y del centro della struttura (Display)
        '----------------------
        If FattMagnify = 1 Then
            ' These offsets send the model centre to the form centre: XCEPendio*scale + XCE -
            ' scale*XCEPendio equals XCE, and the y case cancels the same way with the flip.
            OffsX = XCE - (FattScalaDis * XCEPendio) 'Correzione della coordinate x in display
            OffsY = YCE + (FattScalaDis * YCEPendio) 'Correzione della coordinate y in display
            ' When FattMagnify is not 1 the offsets are left as they were, so a zoom only rescales
            ' around the current position.
            OffsX0 = OffsX
            OffsY0 = OffsY
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub Diagonali(ByVal gr As Graphics)
        ' Draws the two corner-to-corner lines across the form, from the form width and
        ' AltezzaForm.
        Using c As New Pen(Color.Black, 1)
            Dim Pto1, Pto2 As Point
            Pto1.X = 0
            Pto1.Y = 0
            Pto2.X = FEAInput.Width
            Pto2.Y = AltezzaForm
            gr.DrawLine(c, Pto1.X, Pto1.Y, Pto2.X, Pto2.Y)
            Pto1.X = 0
            Pto1.Y = AltezzaForm
            Pto2.X = FEAInput.Width
            Pto2.Y = 0
            gr.DrawLine(c, Pto1.X, Pto1.Y, Pto2.X, Pto2.Y)
        End Using
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub DisegnaGriglia(ByVal gr As Graphics)
        Dim NEl As Integer
        Dim NP As Integer
        Dim Pto1, Pto2, Pto3, Pto4, Pto5, Pto6, Pto7, Pto8 As Point
        ' Each element has eight node numbers in ELEM columns 1 to 8, joined in that order and
        ' closed back to the first, giving the element outline.
        For NEl = 1 To NrElem
            NP = ELEM(NEl, 1)
            ' The converted coordinates land in the Integer X and Y of a Point, so they are
            ' rounded to whole pixels.
            CoordDaSlopeADis(XP(NP), YP(NP), Pto1.X, Pto1.Y)
            NP = ELEM(NEl, 2)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto2.X, Pto2.Y)
            NP = ELEM(NEl, 3)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto3.X, Pto3.Y)
            NP = ELEM(NEl, 4)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto4.X, Pto4.Y)
            NP = ELEM(NEl, 5)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto5.X, Pto5.Y)
            NP = ELEM(NEl, 6)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto6.X, Pto6.Y)
            NP = ELEM(NEl, 7)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto7.X, Pto7.Y)
            NP = ELEM(NEl, 8)
            CoordDaSlopeADis(XP(NP), YP(NP), Pto8.X, Pto8.Y)
            Using Pn As New Pen(Color.Black, 1)
                gr.DrawLine(Pn, Pto1.X, Pto1.Y, Pto2.X, Pto2.Y)
                gr.DrawLine(Pn, Pto2.X, Pto2.Y, Pto3.X, Pto3.Y)
                gr.DrawLine(Pn, Pto3.X, Pto3.Y, Pto4.X, Pto4.Y)
                gr.DrawLine(Pn, Pto4.X, Pto4.Y, Pto5.X, Pto5.Y)
                gr.DrawLine(Pn, Pto5.X, Pto5.Y, Pto6.X, Pto6.Y)
                gr.DrawLine(Pn, Pto6.X, Pto6.Y, Pto7.X, Pto7.Y)
                gr.DrawLine(Pn, Pto7.X, Pto7.Y, Pto8.X, Pto8.Y)
                gr.DrawLine(Pn, Pto8.X, Pto8.Y, Pto1.X, Pto1.Y)
            End Using
        Next
    End Sub
    '---------------------------------------------------------------------------
    Public Sub DisegnaLinea(ByVal gr As Graphics, ByVal Pto01 As Point, ByVal Pto02 As Point, _
            ByVal Colore As Color, ByVal Spessore As Integer)
        Using c As New Pen(Colore, Spessore)
            gr.DrawLine(c, Pto01.X, Pto01.Y, Pto02.X, Pto02.Y) 'disegna la linea
        End Using
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub DisegnaPunto(ByVal gr As Graphics, ByVal Colore As Color, _
            ByVal Xpto As Double, ByVal YPto As Double)
        ' The point is drawn as a small 2x2 pixel square centred on the node's screen position.
        Dim PuntoX As Point
        PuntoX.X = Xpto
        PuntoX.Y = YPto
        CoordDaSlopeADis(Xpto, YPto, PuntoX.X, PuntoX.Y)
        Using c As New Pen(Colore, 2)
            gr.DrawRectangle(c, PuntoX.X - 1, PuntoX.Y - 1, 2, 2)
        End Using
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub DisegnaPuntoVirt(ByVal gr As Graphics, ByVal Colore As Color, _
            ByVal Xpto As Double, ByVal YPto As Double)
        Dim PuntoX As Point
        PuntoX.X = Xpto
        PuntoX.Y = YPto
        ' The colour argument is replaced, so this marker is always a red 4x4 square.
        Colore = Color.Red
        CoordDaSlopeADis(Xpto, YPto, PuntoX.X, PuntoX.Y)
        Using c As New Pen(Colore, 2)
            gr.DrawRectangle(c, PuntoX.X - 2, PuntoX.Y - 2, 4, 4)
        End Using
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub DisegnaBIGPunto(ByVal gr As Graphics, ByVal Colore As Color, _
            ByVal Xpto As Double, ByVal YPto As Double)
        Dim PuntoX As Point
        PuntoX.X = Xpto
        PuntoX.Y = YPto
        CoordDaSlopeADis(Xpto, YPto, PuntoX.X, PuntoX.Y)
        ' The colour argument is replaced by black, and the square is then filled so it shows as a
        ' solid dot.
        Colore = Color.Black
        Using c As New Pen(Colore, 2)
            gr.DrawRectangle(c, PuntoX.X - 1, PuntoX.Y - 1, 2, 2)
        End Using
        Dim MyBrush As Brush = Brushes.Black
        gr.FillRectangle(MyBrush, PuntoX.X - 1, PuntoX.Y - 1, 2, 2)
    End Sub
    '---------------------------------------------------------------------------
    Public Sub DisegnaRiquadro(ByVal gr As Graphics, ByVal X1M As Integer, _
            ByVal Y1M As Integer, ByVal X2M As Integer, ByVal Y2M As Integer)
        ' Nothing is drawn until a second click has been recorded; the parameters, not the module
        ' fields X1m..Y2m, give the opposite corners, in either order.
        If SecondoClick = 0 Then Exit Sub
        Dim Pto01, Pto02 As Point
        Using pne As New Pen(Color.Black, 1)
            'Disegna 1° linea
            Pto01.X = X1M
            Pto01.Y = Y1M
            Pto02.X = X1M
            Pto02.Y = Y2M
            gr.DrawLine(pne, Pto01.X, Pto01.Y, Pto02.X, Pto02.Y)
            'Disegna 2° linea
            Pto01.X = X1M
            Pto01.Y = Y2M
            Pto02.X = X2M
            Pto02.Y = Y2M
            gr.DrawLine(pne, Pto01.X, Pto01.Y, Pto02.X, Pto02.Y)
            'Disegna 3° linea
            Pto01.X = X2M
            Pto01.Y = Y1M
            Pto02.X = X2M
            Pto02.Y = Y2M
            gr.DrawLine(pne, Pto01.X, Pto01.Y, Pto02.X, Pto02.Y)
            'Disegna 4° linea
            Pto01.X = X1M
            Pto01.Y = Y1M
            Pto02.X = X2M
            Pto02.Y = Y1M
            gr.DrawLine(pne, Pto01.X, Pto01.Y, Pto02.X, Pto02.Y)
        End Using
    End Sub
    Public Sub GestioneSovraccarichi(ByVal gr As Graphics)
        ' The largest load in size is drawn h pixels tall, one seventh of the form height.
        Dim h As Integer = CInt(FEAInput.Height / 7)
        Dim h1, h2 As Integer
        Dim max As Single = Single.NegativeInfinity
        Dim min As Single = Single.PositiveInfinity
        'Normalizza le forze
        For nnn As Integer = 1 To NrElem
            If Sovracc1V(nnn) > max Then max = Sovracc1V(nnn)
            If Sovracc1V(nnn) < min Then min = Sovracc1V(nnn)
            If Sovracc2V(nnn) > max Then max = Sovracc2V(nnn)
            If Sovracc2V(nnn) < min Then min = Sovracc2V(nnn)
        Next
        ' max becomes the largest absolute value over both arrays; e.g. loads 5 and -10 give max
        ' 10, so with h 100 they draw 50 and -100 pixels.
        If -min > max Then max = -min

        Dim myPen As Pen = System.Drawing.Pens.Black
        Dim myBrush As Brush = System.Drawing.Brushes.AntiqueWhite
        Dim Pto01, Pto02, Pto03, Pto04 As Point
        Dim xP1, yP1, xP2, yP2, xP3, yP3, xP4, yP4 As Single
        For nnn As Integer = 1 To NrElem
            ' An element is skipped when its two values sum to zero, which covers both all-zero
            ' loads and opposite ones such as 3 and -3.
            If Sovracc1V(nnn) + Sovracc2V(nnn) = 0 Then
                Continue For
            End If
            ' The bar heights are scaled against the largest load in size, which gets h pixels.
            h1 = CInt(((Sovracc1V(nnn) / max) * h))
            h2 = CInt(((Sovracc2V(nnn) / max) * h))

            ' The load is drawn along the side between the element's nodes in ELEM columns 3 and
            ' 5.
            xP1 = XP(ELEM(nnn, 3))
            yP1 = YP(ELEM(nnn, 3))
            xP2 = xP1
            yP2 = yP1
            xP3 = XP(ELEM(nnn, 5))
            yP3 = YP(ELEM(nnn, 5))
            xP4 = xP3
            yP4 = yP3
            CoordDaSlopeADis(xP1, yP1, Pto01.X, Pto01.Y)
            CoordDaSlopeADis(xP2, yP2, Pto02.X, Pto02.Y)
            CoordDaSlopeADis(xP3, yP3, Pto03.X, Pto03.Y)
            CoordDaSlopeADis(xP4, yP4, Pto04.X, Pto04.Y)
            ' Adding moves these ends down the screen, so positive values draw below the side and
            ' negative ones above it, closing a four-sided outline.
            Pto02.Y = Pto02.Y + h1
            Pto03.Y = Pto03.Y + h2

            gr.DrawLine(myPen, Pto01, Pto02)
            gr.DrawLine(myPen, Pto02, Pto03)
            gr.DrawLine(myPen, Pto03, Pto04)
            gr.DrawLine(myPen, Pto04, Pto01)
        Next
    End Sub

    '---------------------------------------------------------------------------
    Public Sub DisegnaSovraccarichiH(ByVal El)
    End Sub
    '---------------------------------------------------------------------------
    Public Sub DisegnaSovraccarichiV(ByVal El)
    End Sub

    '--------------------------------------------------------------------------------
    Public Sub NumeraElementi(ByVal gr As Graphics)
        ' Font size grows with the zoom but never falls below 10 points; at FattMagnify 1 the
        ' computed 8 is raised to 10.
        Dim size As Integer = CInt(15 * FattMagnify / 2)
        If size < 10 Then size = 10
        Using MyFont As New System.Drawing.Font("Arial", size, _
            System.Drawing.FontStyle.Bold)
            Dim XEl, YEl, X, Y As Single
            Dim stringa As String
            If ElNr1 < 1 Then ElNr1 = 1
            If ElNr2 > NrElem Then ElNr2 = NrElem
            For NEl As Object = ElNr1 To ElNr2
                ' The label sits at the midpoint in x of nodes 3 and 4, or at node 4's x when that
                ' lies left of node 1, and at node 4's height.
                XEl = (XP(ELEM(NEl, 3)) + XP(ELEM(NEl, 4))) / 2
                If XP(ELEM(NEl, 4)) < XP(ELEM(NEl, 1)) Then
                    XEl = XP(ELEM(NEl, 4))
                End If
                YEl = YP(ELEM(NEl, 4))
                CoordDaSlopeADis(XEl, YEl, X, Y)
                ' The -10 + 10*FattMagnify shift is zero at the unzoomed view and moves the label
                ' right and down as the zoom grows.
                X = X - 10 + (10 * FattMagnify)
                Y = Y - 10 + (10 * FattMagnify)
                ' Str puts a leading space before positive numbers, so each label starts with a
                ' blank.
                stringa = Str(NEl)
                gr.DrawString(stringa, MyFont, Brushes.DarkBlue, X, Y)
            Next
        End Using
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub NumeraNodi(ByVal gr As Graphics)
        ' Only the upper end of the range is clamped here; NodoNr1 is used as given.
        If NodoNr2 > NrPunti Then NodoNr2 = NrPunti
        ' At FattMagnify 1 the computed size is 3, raised to the 6-point minimum; it exceeds 6
        ' only when FattMagnify is above 6.
        Dim size As Integer = CInt(9 * FattMagnify / 3)
        If size < 6 Then size = 6
        Using MyFont As New System.Drawing.Font("Arial", size, _
            System.Drawing.FontStyle.Bold)
            Dim XP1, YP1, XPP, YPP As Single
            Dim stringa As String
            For NNodo As Object = NodoNr1 To NodoNr2
                XP1 = XP(NNodo)
                YP1 = YP(NNodo)
                CoordDaSlopeADis(XP1, YP1, XPP, YPP)
                ' The label is shifted up and left by FattMagnify pixels from the node position.
                XPP = XPP - 1 * FattMagnify
                YPP = YPP - 1 * FattMagnify
                stringa = Str(NNodo)
                gr.DrawString(stringa, MyFont, Brushes.DarkRed, XPP, YPP)
            Next
        End Using
    End Sub
End Module
