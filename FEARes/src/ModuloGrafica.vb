' Draws a finite-element slope model onto a GDI+ surface and keeps the screen mapping and zoom
' state that every drawing depends on. CalcolaFattScalaDis fits the bounding box of the nodes
' XP/YP into the drawing area, which sets FattScalaDis and the offsets OffsX/OffsY. ZoomVicino,
' ZoomLontano and Zoomata then rescale and shift those same module-level values. Each drawing
' routine passes model coordinates through CoordDaSlopeADis, so the pictures follow the current
' zoom. ZoomTutto, or any other call of CalcolaFattScalaDis while FattMagnify is 1, must run
' before drawing or picking so that the offsets and FattScalaSpost exist. Flags set to "SI" pick
' which layers DISEGNA paints.
Imports System.Math
Imports FEA_Res.ModuloDati
Imports System.Drawing
Imports System.Drawing.Drawing2D

Module ModuloGrafica

    Public NrClick As Integer
    Public LavoroMouse As String
    Public ModoMouse As String
    Public ElSegnato() As Integer
    Public ElementoSegnato As Integer
    ''' <summary>
    ''' Screen position of node PuntoEvidente on the deformed mesh, as last computed by
    ''' DisegnaFrana.
    ''' </summary>
    Public XPuntoSottoOsservaz As Single
    Public YPuntoSottoOsservaz As Single
    ''' <summary>
    ''' Per-node marks indexed from 1. CercaPunto sets the picked node's entry to -1 and does not
    ''' clear earlier marks, so the array must hold at least NrPunti + 1 entries.
    ''' </summary>
    Public PtoSegnato() As Integer
    Public Nr4Pti As Integer
    Public Pto1Grid As Integer
    Public Pto2Grid As Integer
    Public Pto3Grid As Integer
    Public Pto4Grid As Integer
    ''' <summary>
    ''' Node index that DisegnaFrana tracks into XPuntoSottoOsservaz/YPuntoSottoOsservaz; 0 means no
    ''' node is tracked.
    ''' </summary>
    Public PuntoEvidente As Integer


    Public LarghFinestra As Integer
    Public AltFinestra As Integer
    ''' <summary>
    ''' Screen point used in place of XCE/YCE by CalcolaFattScalaDis when ZOOMS is "ZOOMFINESTRA".
    ''' </summary>
    Public XCentroFin As Integer
    Public YCentroFin As Integer

    ''' <summary>
    ''' Form size and drawing-area size. ZoomTutto sets both from Principale, with the drawing area
    ''' 21 px shorter. LarghezzaFinestra/AltezzaFinestra give the size of the zoom rectangle that
    ''' Zoomata reads.
    ''' </summary>
    Public LarghezzaForm As Integer
    Public AltezzaForm As Integer
    Public AltezzaDis As Integer
    Public LarghezzaDis As Integer
    Public AltezzaFinestra As Integer
    Public LarghezzaFinestra As Integer

    ''' <summary>
    ''' Screen point on which the centre of the model's bounding box is placed when the view is
    ''' fitted.
    ''' </summary>
    Public XCE As Single
    Public YCE As Single
    Public NewXCE As Single
    Public NewYCE As Single
    Public XCEPendio As Single
    Public YCEPendio As Single
    ''' <summary>
    ''' Screen offsets of the model mapping. CalcolaFattScalaDis recomputes them only when
    ''' FattMagnify is 1; the zoom routines transform them otherwise. OffsX0/OffsY0 keep the last
    ''' fitted values.
    ''' </summary>
    Public OffsX As Single
    Public OffsY As Single
    Public OffsX0 As Single
    Public OffsY0 As Single
    Public OffsXCE As Single
    Public OffsYCE As Single
    Public DXCE As Single
    Public DYCE As Single

    Public FattScalaX As Single
    Public FattScalaY As Single
    Public OldFattScalaDis As Single
    ''' <summary>
    ''' Pixels per model unit used for drawing. It is the smaller of FattScalaX and FattScalaY, so
    ''' the whole box fits in both directions.
    ''' </summary>
    Public FattScalaDis As Single
    Public FattScalaPassaggio As Single
    ''' <summary>
    ''' 1 means the fitted view. ZoomVicino doubles it, ZoomLontano halves it, and Zoomata replaces
    ''' it with the window-to-form ratio. Text sizes in NumeraElementi and NumeraNodi grow with it.
    ''' </summary>
    Public FattMagnify As Single
    Public FattScalaSpost As Single
    Public LarghezzaPendio As Single
    Public AltezzaPendio As Single
    ''' <summary>
    ''' Counts ZoomVicino and ZoomLontano calls; only ZoomTutto resets it to 0.
    ''' </summary>
    Public NrZoom As Integer

    Public XcentroDis As Single
    Public YCentroDis As Single

    ''' <summary>
    ''' Half the drawing-area size, refreshed on each CalcolaFattScalaDis call.
    ''' </summary>
    Public XCenter As Single
    Public YCenter As Single



    ''' <summary>
    ''' Example with Lform 800, Hform 600, nodes spanning x 0..40 and y 0..20, and FattMagnify 1.
    ''' FattScalaX is 0.85*800/40 = 17 and FattScalaY is 0.85*600/20 = 25.5, so FattScalaDis is 17.
    ''' With LarghezzaDis 800 and AltezzaDis 600, OffsX = 400 - 17*20 = 60 and OffsY = 300 + 17*10 =
    ''' 470.
    ''' </summary>
    Public Sub CalcolaFattScalaDis(ByVal Lform, ByVal Hform)
        Dim ii As Integer
        Dim LarghRichMax As Single
        Dim AltezRichMax As Single

        ' Sentinel bounds so that the first node replaces both minimum and maximum. The resulting
        ' box XMinPendio..YMaxPendio is also read by DISEGNA and CentraDisegnoY.
        XMinPendio = 1000000000.0F
        XMaxPendio = -1000000000.0F
        YMinPendio = 1000000000.0F
        YMaxPendio = -1000000000.0F
        For ii = 1 To NrPunti
            If XP(ii) > XMaxPendio Then XMaxPendio = XP(ii)
            If YP(ii) > YMaxPendio Then YMaxPendio = YP(ii)
            If XP(ii) < XMinPendio Then XMinPendio = XP(ii)
            If YP(ii) < YMinPendio Then YMinPendio = YP(ii)
        Next
        LarghRichMax = Abs(XMaxPendio - XMinPendio)
        AltezRichMax = Abs(YMaxPendio - YMinPendio)
        ' A zero span means a single node or all nodes on one line. Forcing it to 1 avoids a
        ' division by zero in the scale factors below.
        If LarghRichMax = 0 Then LarghRichMax = 1
        If AltezRichMax = 0 Then AltezRichMax = 1
        FattScalaX = Lform / LarghRichMax
        FattScalaY = Hform / AltezRichMax
        ' The 0.85 margin applies only to the fitted view; at other magnifications the full size
        ' is used and then divided by FattMagnify.
        If FattMagnify = 1 Then
            FattScalaX = 0.85 * Lform / LarghRichMax
            FattScalaY = 0.85 * Hform / AltezRichMax
        End If

        FattScalaDis = FattScalaX
        If FattScalaY < FattScalaX Then FattScalaDis = FattScalaY
        FattScalaDis = FattScalaDis / FattMagnify 'Forma + stretta

        XCenter = LarghezzaDis / 2

        YCenter = AltezzaDis / 2

        LarghezzaPendio = XMaxPendio - XMinPendio
        AltezzaPendio = YMaxPendio - YMinPendio
        XCEPendio = LarghezzaPendio / 2
        YCEPendio = AltezzaPendio / 2
        XCEPendio = (XMinPendio + XMaxPendio) / 2.0F
        YCEPendio = (YMinPendio + YMaxPendio) / 2.0F
        XCE = LarghezzaDis / 2
        YCE = AltezzaDis / 2
        ' ZOOMS is reset to "Principale" at the end of this sub, so the window centre is used for
        ' one call only.
        If ZOOMS = "ZOOMFINESTRA" Then XCE = XCentroFin : YCE = YCentroFin
        ' The Y term has the opposite sign to the X term, so the model's vertical axis runs
        ' against screen Y. At any other magnification the offsets set by the zoom routines are
        ' kept.
        If FattMagnify = 1 Then
            OffsX = XCE - FattScalaDis * XCEPendio
            OffsY = YCE + FattScalaDis * YCEPendio
            OffsX0 = OffsX
            OffsY0 = OffsY
        End If
        ' Sizes displacement drawings so that a displacement equal to MaxDisplacement spans
        ' Height/7.5 pixels. For example, Height 750 and MaxDisplacement 0.02 give 5000 px per
        ' unit, so 0.02 draws as 100 px.
        FattScalaSpost = Principale.Height / 7.5 / MaxDisplacement
        ZOOMS = "Principale"
    End Sub

    ''' <summary>
    ''' Uses the bottom edge of the drawing area (screen Y = AltezzaDis) as the reference. It
    ''' converts that edge to model coordinates and measures how far it lies from the top of the
    ''' node box.
    ''' </summary>
    Public Sub CentraDisegnoY()
        Dim DeltaY As Single
        CoordDaDisASlope(0, AltezzaDis, XLavoro, YLavoro)
        DeltaY = YLavoro - YMaxPendio
        CoordDaSlopeADis(0, DeltaY, XLavoro, DeltaY)
    End Sub

    ''' <summary>
    ''' Draws both diagonals of the drawing area, corner to corner, with a 1 px black pen.
    ''' </summary>
    Public Sub Diagonali(ByVal gr As System.Drawing.Graphics)
        Dim P1, P2 As Point
        Using myPen As New System.Drawing.Pen(Color.Black, 1)
            P1.X = 0
            P1.Y = 0
            P2.X = Principale.Width
            P2.Y = AltezzaDis
            gr.DrawLine(myPen, P1.X, P1.Y, P2.X, P2.Y)
            P1.X = 0
            P1.Y = AltezzaDis
            P2.X = Principale.Width
            P2.Y = 0
            gr.DrawLine(myPen, P1.X, P1.Y, P2.X, P2.Y)
        End Using
    End Sub

    ''' <summary>
    ''' Picks the node nearest to a screen click. The click is converted to model units, then nodes
    ''' are tested inside a square window of half-side DeltaIn. Ties go to the lowest node number
    ''' because the loop exits on the first hit.
    ''' </summary>
    Public Sub CercaPunto(ByVal XClic, ByVal YClic, ByRef Punto)
        Dim kk As Integer
        Dim XSottoOsservazione As Single
        Dim YSottoOsservazione As Single
        Dim DeltaIn As Single

        DeltaIn = 0.025
        If NrPunti < 5 Then DeltaIn = 0.75
        CoordDaDisASlope(XClic, YClic, XSottoOsservazione, YSottoOsservazione)
        DeltaIn = 0.0125
loopa:
        ' Punto is reset on each pass, so a failed pass leaves 0 before the tolerance is doubled.
        Punto = 0
        For kk = 1 To NrPunti
            If Abs(XSottoOsservazione - XP(kk)) < DeltaIn And Abs(YSottoOsservazione - YP(kk)) < DeltaIn Then
                Punto = kk
                PtoSegnato(kk) = -1
                Exit For
            End If
        Next
        ' The tolerance doubles on every miss (0.0125, 0.025, 0.05, ...), so the click snaps to
        ' the first node reached as the square grows. With no nodes, Punto stays 0.
        If Punto = 0 And NrPunti > 0 Then
            DeltaIn = 2 * DeltaIn
            GoTo loopa
        End If
        If NrPunti = 1 Then Punto = 1
    End Sub

    ''' <summary>
    ''' Draws a frame 20 px in from the left and right edges of Principale, from y = 30 down to 45
    ''' px above the bottom.
    ''' </summary>
    Public Sub Contorni(ByVal gr As System.Drawing.Graphics)
        Dim X0 As Single
        Dim Y0 As Single
        Dim AltezzaCasella As Integer
        Dim Larghezza As Single
        Larghezza = 20
        Y0 = 20
        AltezzaCasella = 20
        X0 = 20
        Y0 = 30

        Using b As New System.Drawing.Pen(Color.Black, 1)

            Dim P1 As Point
            Dim P2 As Point
            Dim P3 As Point

            P1.X = X0
            P1.Y = Y0
            P2.X = Principale.Width - 20
            P2.Y = Y0
            gr.DrawLine(b, P1.X, P1.Y, P2.X, P2.Y)

            P2.X = P1.X
            P2.Y = Principale.Height - 45
            gr.DrawLine(b, P1.X, P1.Y, P2.X, P2.Y)
            P1.X = P2.X
            P1.Y = P2.Y
            P2.X = Principale.Width - 20
            P2.Y = P1.Y
            gr.DrawLine(b, P1.X, P1.Y, P2.X, P2.Y)

            P1.X = P2.X
            P1.Y = P2.Y
            P2.X = P1.X
            P2.Y = Y0
            gr.DrawLine(b, P1.X, P1.Y, P2.X, P2.Y)

        End Using

    End Sub

    ''' <summary>
    ''' Paints up to four independent layers, each skipped by its own GoTo when its flag is not
    ''' "SI": filled soil elements (VisSuoli), mesh outlines (VisMesh), node markers (VisNodi) and
    ''' supports (VisVincoli). Each element has eight node numbers in Elem(ii, 1..8), taken in
    ''' boundary order so that node 8 joins back to node 1.
    ''' </summary>
    Public Sub DISEGNA(ByVal gr As System.Drawing.Graphics)
        Dim ii As Integer
        Dim jj As Integer
        Dim C As Pen
        Dim cLin As Color = New Color
        Dim PVert(7) As Point
        Dim P1 As Point = New Point
        Dim P2 As Point = New Point
        Dim P3 As Point = New Point
        Dim P4 As Point = New Point
        Dim P5 As Point = New Point
        Dim P6 As Point = New Point
        Dim P7 As Point = New Point
        Dim P8 As Point = New Point
        Dim XX As Single
        Dim YY As Single
        Dim Numero As Integer
        Dim brush As System.Drawing.Brush
        Dim PointArray As Point()

        ColoreGriglia = Color.Black
        If VisSuoli <> "SI" Then GoTo DisegnoMesh

        ' Screen corners of the 8-node element, converted from model coordinates in boundary
        ' order.
        For ii = 1 To NrElem
            Numero = Elem(ii, 1)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P1.X, P1.Y)
            Numero = Elem(ii, 2)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P2.X, P2.Y)
            Numero = Elem(ii, 3)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P3.X, P3.Y)
            Numero = Elem(ii, 4)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P4.X, P4.Y)
            Numero = Elem(ii, 5)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P5.X, P5.Y)
            Numero = Elem(ii, 6)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P6.X, P6.Y)
            Numero = Elem(ii, 7)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P7.X, P7.Y)
            Numero = Elem(ii, 8)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P8.X, P8.Y)

            If SottoTipoCalc = "INIZIO" Then
            End If

            If VisSuoli = "SI" Then

                ' Coral is the fill for any colour name not matched below. cLin is not reset per
                ' element, so an unmatched name keeps the previous element's outline colour.
                ' Italian and English names are accepted alike.
                brush = Brushes.Coral

                If ColElem(MatElem(ii)) = "Ciano" Or ColElem(MatElem(ii)) = "Cyan" Then
                    cLin = Color.Cyan : brush = Brushes.Cyan
                End If
                If ColElem(MatElem(ii)) = "Rosso" Or ColElem(MatElem(ii)) = "Red" Then
                    cLin = Color.Red : brush = Brushes.Red
                End If
                If ColElem(MatElem(ii)) = "Verde" Or ColElem(MatElem(ii)) = "Green" Then
                    cLin = Color.ForestGreen : brush = Brushes.ForestGreen
                End If
                If ColElem(MatElem(ii)) = "Giallo" Or ColElem(MatElem(ii)) = "Yellow" Then
                    cLin = Color.Yellow : brush = Brushes.Yellow
                End If
                If ColElem(MatElem(ii)) = "Arancio" Or ColElem(MatElem(ii)) = "Orange" Then
                    cLin = Color.Orange : brush = Brushes.Orange
                End If
                If ColElem(MatElem(ii)) = "Marrone" Or ColElem(MatElem(ii)) = "Brown" Then
                    cLin = Color.Brown : brush = Brushes.Brown
                End If
                If ColElem(MatElem(ii)) = "Grigio" Or ColElem(MatElem(ii)) = "Gray" Then
                    cLin = Color.Gray : brush = Brushes.Gray
                End If
                If ColElem(MatElem(ii)) = "Blu" Or ColElem(MatElem(ii)) = "Blue" Then
                    cLin = Color.Blue : brush = Brushes.Blue
                End If
                If ColElem(MatElem(ii)) = "Viola" Or ColElem(MatElem(ii)) = "Violet" Then
                    cLin = Color.Violet : brush = Brushes.Violet
                End If
                ' Checked last, so this material flag overrides whatever colour name the material
                ' has.
                If IViStrati(MatElem(ii)) = -1 Then
                    cLin = Color.Gray : brush = Brushes.Gray
                End If

                C = New Pen(cLin, 1)
                Dim ppArray(7) As Point
                ppArray(0) = P1
                ppArray(1) = P2
                ppArray(2) = P3
                ppArray(3) = P4
                ppArray(4) = P5
                ppArray(5) = P6
                ppArray(6) = P7
                ppArray(7) = P8

                PointArray = ppArray
                gr.DrawPolygon(C, PointArray)
                ' Winding fill mode fills the whole outline even if the eight points cross over
                ' themselves.
                gr.FillPolygon(brush, PointArray, FillMode.Winding)
                C.Dispose()

            End If

        Next

DisegnoMesh:

        If VisMesh <> "SI" Then GoTo NumeroNodi

        ' In a "STRESSATURATION" calculation the mesh outlines and light-gray fills are not drawn
        ' at all.
        If TipoCalc <> "STRESSATURATION" Then

            For ii = 1 To NrElem
                Numero = Elem(ii, 1)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P1.X, P1.Y)
                Numero = Elem(ii, 2)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P2.X, P2.Y)
                Numero = Elem(ii, 3)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P3.X, P3.Y)
                Numero = Elem(ii, 4)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P4.X, P4.Y)
                Numero = Elem(ii, 5)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P5.X, P5.Y)
                Numero = Elem(ii, 6)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P6.X, P6.Y)
                Numero = Elem(ii, 7)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P7.X, P7.Y)
                Numero = Elem(ii, 8)
                CoordDaSlopeADis(XP(Numero), YP(Numero), P8.X, P8.Y)

                ' Elements whose material has the flag -1 get a light-gray fill here. Because this
                ' pass runs after the soil pass, it covers the gray soil fill.
                If IViStrati(MatElem(ii)) = -1 Then
                    brush = Brushes.LightGray
                    Dim ppArray(7) As Point
                    ppArray(0) = P1
                    ppArray(1) = P2
                    ppArray(2) = P3
                    ppArray(3) = P4
                    ppArray(4) = P5
                    ppArray(5) = P6
                    ppArray(6) = P7
                    ppArray(7) = P8
                    PointArray = ppArray
                    gr.FillPolygon(brush, PointArray, FillMode.Winding)
                End If

                cLin = ColoreGriglia

                If VisSuoli = "SI" Then
                    cLin = Color.Black
                End If

                If SottoTipoCalc = "INIZIO" Then
                    cLin = Color.Black
                End If

                ' The eight edges are drawn as separate segments around the element.
                Using p As New Pen(cLin, 1)
                    gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
                    gr.DrawLine(p, P2.X, P2.Y, P3.X, P3.Y)
                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                    gr.DrawLine(p, P4.X, P4.Y, P5.X, P5.Y)
                    gr.DrawLine(p, P5.X, P5.Y, P6.X, P6.Y)
                    gr.DrawLine(p, P6.X, P6.Y, P7.X, P7.Y)
                    gr.DrawLine(p, P7.X, P7.Y, P8.X, P8.Y)
                    gr.DrawLine(p, P8.X, P8.Y, P1.X, P1.Y)
                End Using
            Next

        End If

NumeroNodi:
        cLin = Color.Black
        If (VisNodi <> "SI") Then GoTo fine
        ' Markers are drawn per element, so a node shared by several elements is drawn once for
        ' each of them. Each marker is a 2 px square centred on the node.
        For ii = 1 To NrElem
            Numero = Elem(ii, 1)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P1.X, P1.Y)
            Numero = Elem(ii, 2)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P2.X, P2.Y)
            Numero = Elem(ii, 3)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P3.X, P3.Y)
            Numero = Elem(ii, 4)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P4.X, P4.Y)
            Numero = Elem(ii, 5)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P5.X, P5.Y)
            Numero = Elem(ii, 6)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P6.X, P6.Y)
            Numero = Elem(ii, 7)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P7.X, P7.Y)
            Numero = Elem(ii, 8)
            CoordDaSlopeADis(XP(Numero), YP(Numero), P8.X, P8.Y)

            cLin = ColoreGriglia
            If VisNumNodi = "SI" Then
                cLin = Color.Black
            End If
            If VisSuoli = "SI" Then
                cLin = Color.Black
            End If
            If SottoTipoCalc = "INIZIO" Then
                cLin = Color.Black
            End If
            Using p As New Pen(cLin, 1)
                gr.DrawRectangle(p, P1.X - 1, P1.Y - 1, 2, 2)
                gr.DrawRectangle(p, P2.X - 1, P2.Y - 1, 2, 2)
                gr.DrawRectangle(p, P3.X - 1, P3.Y - 1, 2, 2)
                gr.DrawRectangle(p, P4.X - 1, P4.Y - 1, 2, 2)
                gr.DrawRectangle(p, P5.X - 1, P5.Y - 1, 2, 2)
                gr.DrawRectangle(p, P6.X - 1, P6.Y - 1, 2, 2)
                gr.DrawRectangle(p, P7.X - 1, P7.Y - 1, 2, 2)
                gr.DrawRectangle(p, P8.X - 1, P8.Y - 1, 2, 2)
            End Using

        Next
fine:
        If VisVincoli <> "SI" Then GoTo fine1

        For ii = 1 To NrPunti
            XX = XP(ii)
            YY = YP(ii)
            ' Supports are chosen from the two Liberta flags. First flag 0 with second flag 1
            ' gives a roller, drawn on the left or right depending on the side of XMaxPendio/2 the
            ' node lies. Both flags 0 give a hinge. A roller node exactly at XMaxPendio/2 matches
            ' neither side.
            If Liberta(ii, 1) = 0 And Liberta(ii, 2) = 1 And XX < (XMaxPendio / 2) Then
                DisCarrelloSx(gr, XX, YY)
            End If
            If Liberta(ii, 1) = 0 And Liberta(ii, 2) = 1 And XX > (XMaxPendio / 2) Then
                DisCarrelloDx(gr, XX, YY)
            End If
            If Liberta(ii, 1) = 0 And Liberta(ii, 2) = 0 Then
                DisCerniera(gr, XX, YY)
            End If
        Next

fine1:
    End Sub

    ''' <summary>
    ''' Roller symbol for the right side. It is a triangle with its apex on the node and a 14 px
    ''' vertical base 9 px to the right. Two 6 px circles sit just right of the base, one above and
    ''' one below the node.
    ''' </summary>
    Public Sub DisCarrelloDx(ByVal gr As System.Drawing.Graphics, _
                            ByVal XNodo As Single, ByVal YNodo As Single)
        Dim cLin As Color
        Dim P1 As Point
        Dim P2 As Point
        Dim P3 As Point
        Dim X1 As Single
        Dim X2 As Single
        Dim X3 As Single
        Dim Y1 As Single
        Dim Y2 As Single
        Dim Y3 As Single

        CoordDaSlopeADis(XNodo, YNodo, X1, Y1)
        X2 = X1 + 9
        Y2 = Y1 - 7
        X3 = X1 + 9
        Y3 = Y1 + 7
        P1.X = X1
        P1.Y = Y1
        P2.X = X2
        P2.Y = Y2
        P3.X = X3
        P3.Y = Y3
        cLin = Nothing
        cLin = ColoreGriglia

        ' The outline is black when soils are shown, otherwise it takes ColoreGriglia.
        If VisSuoli = "SI" Then
            cLin = Color.Black
        End If
        Using p As New Pen(cLin, 1)
            gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
            gr.DrawLine(p, P2.X, P2.Y, P3.X, P3.Y)
            gr.DrawLine(p, P3.X, P3.Y, P1.X, P1.Y)
            P2.X = X1 + 9
            P2.Y = Y1 - 8
            gr.DrawEllipse(p, P2.X, P2.Y, 6, 6)
            P3.X = X1 + 9
            P3.Y = Y1 + 2
            gr.DrawEllipse(p, P3.X, P3.Y, 6, 6)
        End Using
    End Sub

    ''' <summary>
    ''' Mirror of DisCarrelloDx. The triangle points right with its base 9 px to the left of the
    ''' node, and the circles span X1-16..X1-10.
    ''' </summary>
    Public Sub DisCarrelloSx(ByVal gr As System.Drawing.Graphics, _
                            ByVal XNodo As Single, ByVal YNodo As Single)

        Dim cLin As Color
        Dim P1 As Point
        Dim P2 As Point
        Dim P3 As Point
        Dim X1 As Single
        Dim X2 As Single
        Dim X3 As Single
        Dim Y1 As Single
        Dim Y2 As Single
        Dim Y3 As Single

        CoordDaSlopeADis(XNodo, YNodo, X1, Y1)
        X2 = X1 - 9
        Y2 = Y1 - 7
        X3 = X1 - 9
        Y3 = Y1 + 7
        P1.X = X1
        P1.Y = Y1
        P2.X = X2
        P2.Y = Y2
        P3.X = X3
        P3.Y = Y3
        cLin = Nothing
        cLin = ColoreGriglia
        If VisSuoli = "SI" Then
            cLin = Color.Black
        End If
        Using p As New Pen(cLin, 1)
            gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
            gr.DrawLine(p, P2.X, P2.Y, P3.X, P3.Y)
            gr.DrawLine(p, P3.X, P3.Y, P1.X, P1.Y)
            P2.X = X1 - 16
            P2.Y = Y1 - 8
            gr.DrawEllipse(p, P2.X, P2.Y, 6, 6)
            P3.X = X1 - 16
            P3.Y = Y1 + 2
            gr.DrawEllipse(p, P3.X, P3.Y, 6, 6)
        End Using
    End Sub

    ''' <summary>
    ''' Hinge symbol. It is a triangle with its apex on the node and a 16 px base 7 px below it,
    ''' plus four hatch strokes under the base.
    ''' </summary>
    Public Sub DisCerniera(ByVal gr As System.Drawing.Graphics, _
                            ByVal XNodo As Single, ByVal YNodo As Single)

        Dim cLin As Color
        Dim ii As Integer
        Dim P1 As Point
        Dim P2 As Point
        Dim P3 As Point
        Dim X1 As Single
        Dim X2 As Single
        Dim X3 As Single
        Dim Y1 As Single
        Dim Y2 As Single
        Dim Y3 As Single

        CoordDaSlopeADis(XNodo, YNodo, X1, Y1)
        X2 = X1 - 8
        Y2 = Y1 + 7
        X3 = X1 + 8
        Y3 = Y1 + 7
        P1.X = X1
        P1.Y = Y1
        P2.X = X2
        P2.Y = Y2
        P3.X = X3
        P3.Y = Y3
        cLin = Nothing
        cLin = ColoreGriglia
        If VisSuoli = "SI" Then
            cLin = Color.Black
        End If
        Using p As New Pen(cLin, 1)
            gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
            gr.DrawLine(p, P2.X, P2.Y, P3.X, P3.Y)
            gr.DrawLine(p, P3.X, P3.Y, P1.X, P1.Y)
            ' Each stroke runs from 6 px below the base up to the base, 5 px to its right. With X3
            ' = X1 + 8, stroke 1 ends at X1+8 and stroke 4 starts at X1-12, just past the base's
            ' left end at X1-8.
            For ii = 1 To 4
                P2.X = X3 - 5 * ii
                P2.Y = Y3 + 6
                P3.X = X3 - 5 * ii + 5
                P3.Y = Y3
                gr.DrawLine(p, P2.X, P2.Y, P3.X, P3.Y)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Draws the deformed mesh in red, 2 px wide. Each element edge is drawn from node ii to node
    ''' ii+1, wrapping from 8 to 1. Both ends are moved by the change XCOR - X0 (and YCOR - Y0),
    ''' scaled by FattScalaSpost. Y is subtracted because screen Y grows downward.
    ''' </summary>
    Public Sub DisegnaFrana(ByRef gr As System.Drawing.Graphics)
        Dim e As Integer
        Dim ii As Integer
        Dim Numero As Integer
        Dim Numero1 As Integer
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim XZP1 As Single
        Dim YZP1 As Single
        Dim XZP2 As Single
        Dim YZP2 As Single
        Dim P3 As Point
        Dim P4 As Point

        Using p As New Pen(Color.Red, 2)
            NrPunti = NrPunti
            For e = 1 To NrElem
                For ii = 1 To 8
                    Numero = Elem(e, ii)
                    Numero1 = ii + 1
                    If ii = 8 Then Numero1 = 1
                    Numero1 = Elem(e, Numero1)
                    CoordDaSlopeADis(XP(Numero), YP(Numero), X1, Y1)
                    CoordDaSlopeADis(XP(Numero1), YP(Numero1), X2, Y2)

                    XZP1 = X1 + (XCOR(Numero) - X0(Numero)) * FattScalaSpost
                    YZP1 = Y1 - (YCOR(Numero) - Y0(Numero)) * FattScalaSpost

                    XZP2 = X2 + (XCOR(Numero1) - X0(Numero1)) * FattScalaSpost
                    YZP2 = Y2 - (YCOR(Numero1) - Y0(Numero1)) * FattScalaSpost

                    P3.X = XZP1
                    P3.Y = YZP1
                    P4.X = XZP2
                    P4.Y = YZP2

                    ' Every node of an element is the end point of exactly one edge, so any node
                    ' used by an element is found here. Repeated hits from other elements store
                    ' the same point.
                    If Numero1 = PuntoEvidente And PuntoEvidente <> 0 Then
                        XPuntoSottoOsservaz = P4.X
                        YPuntoSottoOsservaz = P4.Y
                    End If

                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                Next ii
            Next e
        End Using
    End Sub

    ''' <summary>
    ''' Draws one black vector per node, from its undeformed screen position along XCOR/YCOR itself,
    ''' scaled by FattScalaSpost.
    ''' </summary>
    Public Sub DisegnaSpostAssoluti(ByRef gr As System.Drawing.Graphics)
        Dim ii As Integer
        Dim P1 As Point
        Dim P2 As Point
        Dim X1 As Single
        Dim X2 As Single
        Dim Y1 As Single
        Dim Y2 As Single

        Using p As New Pen(Color.Black, 1)
            For ii = 1 To NrPunti
                CoordDaSlopeADis(XP(ii), YP(ii), X1, Y1)
                X2 = X1 + XCOR(ii) * FattScalaSpost
                Y2 = Y1 - YCOR(ii) * FattScalaSpost

                P1.X = X1
                P1.Y = Y1
                P2.X = X2
                P2.Y = Y2

                gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Same as DisegnaSpostAssoluti, but the vector is the change XCOR - X0 and YCOR - Y0 rather
    ''' than XCOR/YCOR itself.
    ''' </summary>
    Public Sub DisegnaSpostRelativi(ByRef gr As System.Drawing.Graphics)
        Dim ii As Integer
        Dim P1 As Point
        Dim P2 As Point
        Dim X1 As Single
        Dim X2 As Single
        Dim Y1 As Single
        Dim Y2 As Single

        Using p As New Pen(Color.Black, 1)
            For ii = 1 To NrPunti
                CoordDaSlopeADis(XP(ii), YP(ii), X1, Y1)
                X2 = X1 + (XCOR(ii) - X0(ii)) * FattScalaSpost
                Y2 = Y1 - (YCOR(ii) - Y0(ii)) * FattScalaSpost

                P1.X = X1
                P1.Y = Y1
                P2.X = X2
                P2.Y = Y2

                gr.DrawLine(p, P1.X, P1.Y, P2.X, P2.Y)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Draws a red line between the two points held in X1Provvisorio/Y1Provvisorio and
    ''' X2Provvisorio/Y2Provvisorio, given in model coordinates.
    ''' </summary>
    Public Sub DisegnaIncli(ByVal gr As System.Drawing.Graphics)
        Dim Pto1 As Point = New Point
        Dim Pto2 As Point = New Point

        CoordDaSlopeADis(X1Provvisorio, Y1Provvisorio, Pto1.X, Pto1.Y)
        CoordDaSlopeADis(X2Provvisorio, Y2Provvisorio, Pto2.X, Pto2.Y)

        Using p As New Pen(Color.Red, 1)
            gr.DrawLine(p, Pto1.X, Pto1.Y, Pto2.X, Pto2.Y)
        End Using
    End Sub

    ''' <summary>
    ''' Marks a model point with a 2 px square drawn in the given colour with a 2 px pen.
    ''' </summary>
    Public Sub DisegnaPunto(ByVal gr As System.Drawing.Graphics, _
                            ByVal Colore As Color, ByVal Xpto As Single, _
                            ByVal YPto As Single)
        Dim Pto As Point = New Point

        Pto.X = Xpto
        Pto.Y = YPto
        CoordDaSlopeADis(Xpto, YPto, Pto.X, Pto.Y)
        Using p As New Pen(Colore, 2)
            gr.DrawRectangle(p, Pto.X - 1, Pto.Y - 1, 2, 2)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the zoom rectangle from two screen corners, but only once SecondoClick is non-zero.
    ''' The corners may be given in any order because each side joins the given coordinates
    ''' directly.
    ''' </summary>
    Public Sub DisegnaRiquadro(ByVal gr As System.Drawing.Graphics, _
                            ByVal X1M As Integer, ByVal Y1M As Integer, _
                            ByVal X2M As Integer, ByVal Y2M As Integer)

        If SecondoClick = 0 Then Exit Sub
        Dim P1 As New Point
        Dim P2 As New Point

        Using P As New System.Drawing.Pen(Color.Black, 1)
            P1.X = X1M
            P1.Y = Y1M
            P2.X = X1M
            P2.Y = Y2M
            gr.DrawLine(P, P1.X, P1.Y, P2.X, P2.Y)
            P1.X = X1M
            P1.Y = Y2M
            P2.X = X2M
            P2.Y = Y2M
            gr.DrawLine(P, P1.X, P1.Y, P2.X, P2.Y)
            P1.X = X2M
            P1.Y = Y1M
            P2.X = X2M
            P2.Y = Y2M
            gr.DrawLine(P, P1.X, P1.Y, P2.X, P2.Y)
            P1.X = X1M
            P1.Y = Y1M
            P2.X = X2M
            P2.Y = Y1M
            gr.DrawLine(P, P1.X, P1.Y, P2.X, P2.Y)
        End Using
    End Sub

    ''' <summary>
    ''' DisLineaBlu, DisLineaColor, DisLineaNera and DisLineaRossa each create and dispose a pen for
    ''' every call. The points are already in screen coordinates.
    ''' </summary>
    Public Sub DisLineaBlu(ByVal gr As System.Drawing.Graphics, _
                            ByVal P1 As Point, _
                            ByVal P2 As Point, ByVal Spess As Integer)

        Using myPen As New System.Drawing.Pen(Color.Blue, Spess)
            gr.DrawLine(myPen, P1, P2)
        End Using
    End Sub

    Public Sub DisLineaColor(ByVal gr As System.Drawing.Graphics, _
                            ByVal colore As System.Drawing.Color, _
                            ByVal P1 As Point, _
                            ByVal P2 As Point, ByVal Spess As Integer)

        Using myPen As New System.Drawing.Pen(colore, Spess)
            gr.DrawLine(myPen, P1, P2)
        End Using
    End Sub

    Public Sub DisLineaNera(ByVal gr As System.Drawing.Graphics, _
                            ByVal P1 As Point, _
                            ByVal P2 As Point)

        Using myPen As New System.Drawing.Pen(Color.Black, 1)
            gr.DrawLine(myPen, P1, P2)
        End Using
    End Sub

    Public Sub DisLineaRossa(ByVal gr As System.Drawing.Graphics, _
                            ByVal P1 As Point, _
                            ByVal P2 As Point)


        Using myPen As New System.Drawing.Pen(Color.Red, 1)
            gr.DrawLine(myPen, P1, P2)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the results panel only when VisRisultati is "SI" and FaseLavoro is 2 or more. Phase 1
    ''' hides it. A phase below 1 with results enabled leaves the panel as it was.
    ''' </summary>
    Public Sub DisegnaPannello()

        If FaseLavoro = 1 Then

            Principale.FEARESPanel.Visible = False

            Exit Sub
        End If
        If VisRisultati <> "SI" Then
            Principale.FEARESPanel.Visible = False
            Exit Sub
        End If
        If FaseLavoro >= 2 Then

            Principale.FEARESPanel.Visible = True
            Dim alfa As String
            alfa = "Working Phase: " & Str(FaseLavoro) & " / " + Str(FaseUlt)

            Principale.FEARES01Label.Text = alfa
            alfa = "Number of Iterations: " & Str(NrIterations(FaseLavoro))
            Principale.FEARES02Label.Text = alfa
            ' Multiplied by 1000 for the millimetres shown in the label. Str puts a leading space
            ' before positive numbers.
            alfa = "Max Absolute Settlement (mm): " & Str(MaxDispl(FaseLavoro) * 1000.0F)
            Principale.FEARES03Label.Text = alfa
            alfa = "(As MAX Global Computed Displ., X or Y)"
            Principale.FEARES04Label.Text = alfa
            alfa = "Current Safety Red. Factor : " & Str(SafetyFactors(FaseLavoro))
            Principale.FEARES05Label.Text = alfa
            ' This label reads the safety factor of the last phase FaseUlt, whatever phase is
            ' current.
            alfa = "Actual Safety Factor       : " & Str(SafetyFactors(FaseUlt))
            Principale.FEARES06Label.Text = alfa

        End If
    End Sub

    ''' <summary>
    ''' Writes element numbers ElNr1..ElNr2. The font height is (15*FattMagnify)/2 rounded to an
    ''' integer with a minimum of 10: magnification 1 gives 7.5, rounded to 8 and raised to 10,
    ''' while magnification 4 gives 30.
    ''' </summary>
    Public Sub NumeraElementi(ByVal gr As System.Drawing.Graphics)

        Dim XC As Single
        Dim YC As Single
        Dim OffsPX As Single
        Dim OffsPY As Single
        Dim Testo As String
        Dim AltezzaTesto As Integer

        AltezzaTesto = (15 * (FattMagnify)) / 2.0F
        If AltezzaTesto < 10 Then AltezzaTesto = 10

        Using FontTesto As New Font("Arial", AltezzaTesto, FontStyle.Bold)

            For ii As Object = ElNr1 To ElNr2 Step 1

                ' The label sits at the X midpoint of nodes 3 and 4 and at the Y of node 4. If
                ' node 4 lies left of node 1, node 4's X is used instead.
                XC = (XP(Elem(ii, 3)) + XP(Elem(ii, 4))) / 2
                If XP(Elem(ii, 4)) < XP(Elem(ii, 1)) Then XC = XP(Elem(ii, 4))

                YC = YP(Elem(ii, 4))

                CoordDaSlopeADis(XC, YC, OffsPX, OffsPY)

                ' The shift -10 + 10*FattMagnify is 0 at magnification 1 and +10 px at 2, so
                ' labels move inward as the element grows on screen.
                OffsPX = OffsPX - 10 + 10 * FattMagnify
                OffsPY = OffsPY - 10 + 10 * FattMagnify
                Testo = Str(ii)
                gr.DrawString(Testo, FontTesto, Brushes.DarkBlue, OffsPX, OffsPY)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Writes node numbers NodoNr1..NodoNr2 at each node, shifted up and left by FattMagnify
    ''' pixels. The font height is (9*FattMagnify)/3 with a minimum of 6, so magnification 1 gives
    ''' 3, raised to 6.
    ''' </summary>
    Public Sub NumeraNodi(ByVal gr As System.Drawing.Graphics)

        Dim XC As Single
        Dim YC As Single
        Dim OffsPX As Single
        Dim OffsPY As Single
        Dim Testo As String
        Dim AltezzaTesto As Integer

        AltezzaTesto = (9 * (FattMagnify)) / 3
        If AltezzaTesto < 6 Then AltezzaTesto = 6
        Using FontTesto As New Font("Arial", AltezzaTesto, FontStyle.Bold)


            For ii As Object = NodoNr1 To NodoNr2 Step 1
                XC = XP(ii)
                YC = YP(ii)
                CoordDaSlopeADis(XC, YC, OffsPX, OffsPY)
                OffsPX -= FattMagnify
                OffsPY -= FattMagnify
                Testo = Str(ii)
                gr.DrawString(Testo, FontTesto, Brushes.DarkRed, OffsPX, OffsPY)
            Next ii
        End Using

    End Sub

    ''' <summary>
    ''' Writes the text in blue Arial at a screen position; the coordinates are not converted.
    ''' </summary>
    Public Sub ScriviParola(ByVal gr As System.Drawing.Graphics, _
                            ByVal OffsPX As Integer, _
                            ByVal OffsPY As Integer, _
                            ByVal PArola As String, ByVal Altezza As Integer)

        Using FontTesto As New Font("Arial", Altezza, FontStyle.Regular)
            gr.DrawString(PArola, FontTesto, Brushes.Blue, OffsPX, OffsPY)
        End Using
    End Sub

    ''' <summary>
    ''' Zooms out by 2 about the centre of the drawing area. The arithmetic reduces to OffsX' = W/4
    ''' + OffsX/2, which moves the offset halfway toward the centre W/2. With W 800, OffsX 60
    ''' becomes 230, and the screen centre 400 still shows the same model point (230 + 340/2 = 400).
    ''' </summary>
    Public Sub ZoomLontano()
        Dim XCor As Single
        Dim DeltaX As Single
        Dim YCor As Single
        Dim DeltaY As Single

        NrZoom += 1

        XCor = OffsX + LarghezzaDis / 2
        DeltaX = LarghezzaDis / 2 - XCor * 0.5
        OffsX = LarghezzaDis / 2 - DeltaX

        YCor = OffsY + AltezzaDis / 2
        DeltaY = AltezzaDis / 2 - YCor * 0.5
        OffsY = AltezzaDis / 2 - DeltaY

        ' Halving both keeps FattScalaDis equal to the fitted scale times FattMagnify divided into
        ' it, which CalcolaFattScalaDis assumes on a later call.
        FattMagnify = (0.5) * FattMagnify
        FattScalaDis = (0.5) * FattScalaDis

    End Sub

    ''' <summary>
    ''' Zooms so that the dragged window fills the form. FattMagnify becomes the smaller of the
    ''' width and height ratios, and FattScalaDis is multiplied by it.
    ''' </summary>
    Public Sub Zoomata()

        Dim XCor As Single
        Dim DeltaX As Single
        Dim YCor As Single
        Dim DeltaY As Single

        Dim DXZoom As Single
        Dim DYZoom As Single

        'Zoom Along X-scale
        RappOffsX = LarghezzaForm / LarghezzaFinestra
        'Zoom Along Y-scale
        RappOffsY = AltezzaForm / AltezzaFinestra
        FattMagnify = RappOffsX
        If RappOffsY < RappOffsX Then FattMagnify = RappOffsY

        '*** Adjustements due to the new scale factor *** 
        FattScalaDis = FattScalaDis * FattMagnify
        ' Window centre on screen. The Y value is measured from the bottom of the form, which is
        ' why DYZoom below turns it back into a top-down screen Y.
        OffsXCE = X1M + LarghezzaFinestra / 2
        OffsYCE = AltezzaForm - Y1M - AltezzaFinestra / 2
        XCE = LarghezzaForm / 2
        YCE = AltezzaForm / 2
        DXCE = OffsXCE - XCE
        DYCE = OffsYCE - YCE

        ' Tests to reset the original position
        DXZoom = LarghezzaForm - OffsXCE
        DYZoom = AltezzaForm - OffsYCE

        ' This reduces to OffsX' = LarghezzaForm/2 + FattMagnify*(OffsX - OffsXCE), so the window
        ' centre lands on the form centre. Example: form width 800, window from x 100 with width
        ' 200 (centre 200), FattMagnify 4, OffsX 60. The result is OffsX' = 400 + 4*(60 - 200) =
        ' -160, and the window centre maps to -160 + 4*(200 - 60) = 400.
        XCor = OffsX
        DeltaX = (-(LarghezzaForm - DXZoom) * FattMagnify) + LarghezzaForm / 2
        DeltaX = DeltaX + XCor * FattMagnify
        OffsX = DeltaX

        YCor = OffsY
        DeltaY = (YCor - DYZoom) * FattMagnify + (YCor / 2 - Y1M) * FattMagnify
        ' Same rule for Y, with DYZoom = Y1M + AltezzaFinestra/2 being the window centre's
        ' top-down screen Y.
        DeltaY = (YCor - DYZoom) * FattMagnify + AltezzaForm / 2
        OffsY = DeltaY

    End Sub

    ''' <summary>
    ''' Resets to the fitted view of the whole model. FattMagnify is set to 1 so CalcolaFattScalaDis
    ''' recomputes the offsets; the drawing area is the form minus 21 px of height.
    ''' </summary>
    Public Sub ZoomTutto()
        LarghezzaForm = Principale.Width
        AltezzaForm = Principale.Height
        LarghezzaDis = LarghezzaForm
        AltezzaDis = AltezzaForm - 21
        FattMagnify = 1.0F
        NrZoom = 0
        RappScala = 1.0F
        RappOffsX = 1.0F
        RappOffsY = 1.0F
        CalcolaFattScalaDis(LarghezzaDis, AltezzaDis)

    End Sub

    ''' <summary>
    ''' Zooms in by 2 about the centre, the inverse of ZoomLontano. X becomes OffsX' = 2*OffsX - W/2
    ''' and Y becomes OffsY' = 2*OffsY - H/2, so an offset doubles its distance from the centre.
    ''' With W 800, OffsX 230 returns to 60. With H 600, OffsY 470 goes to 640, and ZoomLontano
    ''' brings it back to 470.
    ''' </summary>
    Public Sub ZoomVicino()
        Dim XCor As Single
        Dim DeltaX As Single
        Dim YCor As Single
        Dim DeltaY As Single

        NrZoom += 1

        XCor = OffsX
        DeltaX = (-XCor + LarghezzaDis / 2)
        DeltaX = DeltaX * (2)
        OffsX = LarghezzaDis / 2 - DeltaX

        YCor = OffsY
        DeltaY = (YCor - AltezzaDis / 2)
        DeltaY = YCor * 2
        OffsY = DeltaY - AltezzaDis / 2


        ' Both are doubled together so later scale calculations stay consistent.
        FattMagnify = 2.0F * FattMagnify
        FattScalaDis = 2.0F * FattScalaDis

    End Sub
End Module
