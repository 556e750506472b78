' Overlays the main form Principale with a form that lets the user drag a zoom window over the
' drawing. Load copies Principale's position and size and calls ZoomTutto. In ZOOMFINESTRA mode,
' the first click stores one corner in X1M/Y1M and sets Operazione to "DuringFinestra". After
' that, MouseMove tracks X2M/Y2M and repaints the rubber band. The second click orders the
' corners, stores the window size and centre in shared globals, and disposes the form; the
' Disposed handler then zooms and refreshes Principale.
#Region "Imports"

Imports FEA_Res.ModuloDati
Imports FEA_Res.ModuloGrafica
Imports System.Drawing.Drawing2D
#End Region

Public Class PianoVirtualeZoom

    Private Sub PianoVirtualeZoom_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Click
        Dim xt1, yt1, xt2, yt2 As Single
        Dim t As Single
        Dim PmaxBis As New Point

        If Operazione = "DoppioClick" Then GoTo FineClick

        ' A positive NrClick consumes this click: the count and both click flags are cleared, so
        ' no corner is recorded.
        If NrClick > 0 Then NrClick = 0 : PrimoClick = 0 : SecondoClick = 0 : GoTo FineClick
        If NrClick < 0 Then NrClick = 0
        Operazione = "Nulla"

        If Zooms = "ZOOMFINESTRA" Then
            If Operazione = "DoppioClick" Then GoTo FineClick
            If PrimoClick = 0 Then
                SecondoClick = -1
                ' The corner is taken relative to the form's Left/Top with fixed offsets, and
                ' MouseMove applies the same offsets, so both corners share one frame.
                X1M = (MousePosition.X - Left) - 10
                Y1M = (MousePosition.Y - Top) - 29
                PrimoClick = -1
                Operazione = "DuringFinestra"
            Else
                If PrimoClick = -1 Then
                    SecondoClick = 0
                    CoordDaDisASlope(X1M, Y1M, xt1, yt1)
                    X2M = (MousePosition.X - Left) - 10
                    Y2M = (MousePosition.Y - Top) - 29
                    CoordDaDisASlope(X2M, Y2M, xt2, yt2)
                    ' The swaps put the smaller values in X1M/Y1M. For example, corners (200,50)
                    ' and (100,150) become X 100..200 and Y 50..150, giving width 100, height 100
                    ' and centre (150,100).
                    If X2M < X1M Then t = X2M : X2M = X1M : X1M = t
                    If Y2M < Y1M Then t = Y2M : Y2M = Y1M : Y1M = t
                    AltezzaFinestra = Math.Abs(Y2M - Y1M)
                    LarghezzaFinestra = Math.Abs(X2M - X1M)
                    XCentroFin = (X1M + X2M) / 2
                    YCentroFin = (Y1M + Y2M) / 2
                    PrimoClick = 0
                    If LavoroMouse = "ZOOMFINESTRA" Then ZOOMATA()
                End If
                ' Dispose raises the Disposed handler below, which runs the zoom again and
                ' refreshes Principale.
                Me.Dispose()
            End If
        End If

FineClick:
        ' A pending double click only decrements NrClick and resets Operazione.
        If Operazione = "DoppioClick" Then NrClick = NrClick - 1 : Operazione = "Nulla" : Exit Sub

    End Sub

    Private Sub PianoVirtualeZoom_Disposed(ByVal sender As Object, ByVal e As EventArgs) _
      Handles Me.Disposed
        Dim AltezzaNew As Integer, LarghezzaNew As Integer

        ' When no window was drawn, the size falls back to the full drawing, which keeps the
        ' ratios below finite. For example, a width of 800 with a window of 200 gives 800/200*800
        ' = 3200.
        If LarghezzaFinestra = 0 Then LarghezzaFinestra = LarghezzaDis
        If AltezzaFinestra = 0 Then AltezzaFinestra = AltezzaDis

        If Zooms = "ZOOMFINESTRA" Then
            LarghezzaNew = LarghezzaDis / LarghezzaFinestra * LarghezzaDis
            AltezzaNew = AltezzaDis / AltezzaFinestra * AltezzaDis
        End If
        If Zooms = "Principale" Then LarghezzaNew = LarghezzaDis : AltezzaNew = AltezzaDis
        ZOOMATA()
        Principale.Refresh()

    End Sub

    Private Sub PianoVirtualeZoom_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) _
      Handles Me.DoubleClick

        ' Clearing PrimoClick abandons any half-drawn window, so the next click starts a new first
        ' corner.
        NrClick = 0 : PrimoClick = 0

    End Sub
    Private Sub PianoVirtualeZoom_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
      Handles Me.MouseMove

        ' Only while a first corner is set does the second corner follow the mouse; Refresh makes
        ' Paint draw the rectangle.
        If NrClick > 0 Then Exit Sub
        If Operazione = "DoppioClick" Then Exit Sub
        If Zooms = "ZOOMFINESTRA" OrElse Zooms = "VINCOLI" OrElse Zooms = "ELEMENTI" OrElse Zooms = "SOVRACCARICHI" Then
            If PrimoClick = -1 Then
                X2M = (MousePosition.X - Left) - 10
                Y2M = (MousePosition.Y - Top) - 29
                Me.Refresh()
            End If
        End If
    End Sub

    Private Sub PianoVirtualeZoom_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
      Handles Me.Paint
        Dim Colori As New Color
        Dim Ipe As Integer
        Dim P1 As New Point, P2 As New Point
        Dim P3 As New Point, P4 As New Point
        Dim P5 As New Point, P6 As New Point
        Dim P7 As New Point, P8 As New Point
        Dim Pfinestra As New Point

        ' The drawing area is the form's height less 21; the Disposed handler reads these globals
        ' for its ratios.
        LarghezzaDis = Width : AltezzaDis = Height - 21

        P1.X = 0 : P1.Y = 0
        P2.X = LarghezzaDis : P2.Y = AltezzaDis

        If NrPunti = 1 Then
            CoordDaDisASlope(LarghezzaDis / 2, AltezzaDis / 2, P1.X, P1.Y)
        Else
            Colori = Color.Black
            If LavoroMouse = "CHCKSLOPE" Then LavoroMouse = " "
            ' Window-drawing modes jump to finestra, and other modes skip the rectangle. ELEMENTI
            ' draws it only without a pending double click.
            If Zooms = "ZOOMFINESTRA" Then GoTo finestra
            If Zooms = "VINCOLI" Then GoTo finestra
            If Zooms = "SOVRACCARICHI" Then GoTo finestra
            If Zooms = "ELEMENTI" And Not Operazione = "DoppioClick" Then GoTo finestra
            GoTo finestradis

finestra:   DisegnaRiquadro(e.Graphics, X1M, Y1M, X2M, Y2M)
finestradis:
            ' While dragging, numbering and yellow point markers are skipped, so only the
            ' rectangle and grid points redraw.
            If Operazione = "DuringFinestra" Then GoTo FinePunti

            If VisNumElementi = "SI" Then NumeraElementi(e.Graphics)
            If VisNumNodi = "SI" Then NumeraNodi(e.Graphics)
            If Zooms = "VINCOLI" OrElse LavoroMouse = "Griglia" OrElse LavoroMouse = "CambiaXY" Then
                For Ipe = 1 To NrPunti
                    If PtoSegnato(Ipe) = -1 Then
                        DisegnaPunto(e.Graphics, Color.Yellow, XP(Ipe), YP(Ipe))
                    End If
                Next
            End If
        End If
FinePunti:

        ' Each grid slot holding zero is skipped; a zero Pto4Grid ends the handler.
        If Nr4Pti = 0 Then Exit Sub
        Colori = Color.Red
        If LavoroMouse = "TRIANGOLO" Then Colori = Color.Red
        If Pto1Grid = 0 Then GoTo Pto_2
        DisegnaPunto(e.Graphics, Colori, XP(Pto1Grid), YP(Pto1Grid))
Pto_2:
        If Pto2Grid = 0 Then GoTo Pto_3
        DisegnaPunto(e.Graphics, Colori, XP(Pto2Grid), YP(Pto2Grid))
Pto_3:
        If Pto3Grid = 0 Then GoTo Pto_4
        DisegnaPunto(e.Graphics, Colori, XP(Pto3Grid), YP(Pto3Grid))
Pto_4:
        If Pto4Grid = 0 Then Exit Sub
        DisegnaPunto(e.Graphics, Colori, XP(Pto4Grid), YP(Pto4Grid))


    End Sub

    Private Sub PianoVirtualeZoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Matching Principale's bounds makes positions measured from this form's Left/Top cover
        ' the same area as the main drawing.
        Me.Top = Principale.Top
        Me.Left = Principale.Left
        Me.Height = Principale.Height
        Me.Width = Principale.Width
        ZoomTutto()
        Me.Select()

    End Sub
End Class
